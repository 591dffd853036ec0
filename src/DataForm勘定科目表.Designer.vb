Namespace siwake
Partial Class DataForm勘定科目表
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents grd勘定科目表 As System.Windows.Forms.DataGrid
    Friend WithEvents objDataset勘定科目表 As siwake.Dataset勘定科目表
    Friend WithEvents objColumnStylegrd勘定科目表科目内容 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents objColumnStylegrd勘定科目表科目名English As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnCancelAll As System.Windows.Forms.Button
    Friend WithEvents objColumnStylegrd勘定科目表科目名 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents objTableStylegrd勘定科目表勘定科目表 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents objColumnStylegrd勘定科目表科目ID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents objColumnStylegrd勘定科目表補助科目ID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents objColumnStylegrd勘定科目表科目区分 As System.Windows.Forms.DataGridTextBoxColumn

    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使用しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.objDataset勘定科目表 = New siwake.Dataset勘定科目表()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnCancelAll = New System.Windows.Forms.Button()
        Me.grd勘定科目表 = New System.Windows.Forms.DataGrid()
        Me.objTableStylegrd勘定科目表勘定科目表 = New System.Windows.Forms.DataGridTableStyle()
        Me.objColumnStylegrd勘定科目表科目ID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.objColumnStylegrd勘定科目表補助科目ID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.objColumnStylegrd勘定科目表科目区分 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.objColumnStylegrd勘定科目表科目名 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.objColumnStylegrd勘定科目表科目名English = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.objColumnStylegrd勘定科目表科目内容 = New System.Windows.Forms.DataGridTextBoxColumn()
        CType(Me.objDataset勘定科目表, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd勘定科目表, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'objDataset勘定科目表
        '
        Me.objDataset勘定科目表.DataSetName = "Dataset勘定科目表"
        Me.objDataset勘定科目表.Locale = New System.Globalization.CultureInfo("en-US")
        Me.objDataset勘定科目表.Namespace = "http://tempuri.org/Dataset勘定科目表.xsd"
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.Location = New System.Drawing.Point(10, 10)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(114, 23)
        Me.btnLoad.TabIndex = 0
        Me.btnLoad.Text = "読み込み(&L)"
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.Location = New System.Drawing.Point(520, 8)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(114, 23)
        Me.btnUpdate.TabIndex = 1
        Me.btnUpdate.Text = "更新(&U)"
        '
        'btnCancelAll
        '
        Me.btnCancelAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelAll.Location = New System.Drawing.Point(520, 48)
        Me.btnCancelAll.Name = "btnCancelAll"
        Me.btnCancelAll.Size = New System.Drawing.Size(114, 23)
        Me.btnCancelAll.TabIndex = 2
        Me.btnCancelAll.Text = "すべてキャンセル(&N)"
        '
        'grd勘定科目表
        '
        Me.grd勘定科目表.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd勘定科目表.DataMember = "勘定科目表"
        Me.grd勘定科目表.DataSource = Me.objDataset勘定科目表
        Me.grd勘定科目表.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grd勘定科目表.Location = New System.Drawing.Point(10, 76)
        Me.grd勘定科目表.Name = "grd勘定科目表"
        Me.grd勘定科目表.Size = New System.Drawing.Size(630, 164)
        Me.grd勘定科目表.TabIndex = 3
        Me.grd勘定科目表.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.objTableStylegrd勘定科目表勘定科目表})
        '
        'objTableStylegrd勘定科目表勘定科目表
        '
        Me.objTableStylegrd勘定科目表勘定科目表.DataGrid = Me.grd勘定科目表
        Me.objTableStylegrd勘定科目表勘定科目表.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.objColumnStylegrd勘定科目表科目ID, Me.objColumnStylegrd勘定科目表補助科目ID, Me.objColumnStylegrd勘定科目表科目区分, Me.objColumnStylegrd勘定科目表科目名, Me.objColumnStylegrd勘定科目表科目名English, Me.objColumnStylegrd勘定科目表科目内容})
        Me.objTableStylegrd勘定科目表勘定科目表.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.objTableStylegrd勘定科目表勘定科目表.MappingName = "勘定科目表"
        '
        'objColumnStylegrd勘定科目表科目ID
        '
        Me.objColumnStylegrd勘定科目表科目ID.Format = ""
        Me.objColumnStylegrd勘定科目表科目ID.FormatInfo = Nothing
        Me.objColumnStylegrd勘定科目表科目ID.HeaderText = "科目ID"
        Me.objColumnStylegrd勘定科目表科目ID.MappingName = "科目ID"
        Me.objColumnStylegrd勘定科目表科目ID.Width = 75
        '
        'objColumnStylegrd勘定科目表補助科目ID
        '
        Me.objColumnStylegrd勘定科目表補助科目ID.Format = ""
        Me.objColumnStylegrd勘定科目表補助科目ID.FormatInfo = Nothing
        Me.objColumnStylegrd勘定科目表補助科目ID.HeaderText = "補助科目ID"
        Me.objColumnStylegrd勘定科目表補助科目ID.MappingName = "補助科目ID"
        Me.objColumnStylegrd勘定科目表補助科目ID.Width = 75
        '
        'objColumnStylegrd勘定科目表科目区分
        '
        Me.objColumnStylegrd勘定科目表科目区分.Format = ""
        Me.objColumnStylegrd勘定科目表科目区分.FormatInfo = Nothing
        Me.objColumnStylegrd勘定科目表科目区分.HeaderText = "科目区分"
        Me.objColumnStylegrd勘定科目表科目区分.MappingName = "科目区分"
        Me.objColumnStylegrd勘定科目表科目区分.Width = 75
        '
        'objColumnStylegrd勘定科目表科目名
        '
        Me.objColumnStylegrd勘定科目表科目名.Format = ""
        Me.objColumnStylegrd勘定科目表科目名.FormatInfo = Nothing
        Me.objColumnStylegrd勘定科目表科目名.HeaderText = "科目名"
        Me.objColumnStylegrd勘定科目表科目名.MappingName = "科目名"
        Me.objColumnStylegrd勘定科目表科目名.Width = 75
        '
        'objColumnStylegrd勘定科目表科目名English
        '
        Me.objColumnStylegrd勘定科目表科目名English.Format = ""
        Me.objColumnStylegrd勘定科目表科目名English.FormatInfo = Nothing
        Me.objColumnStylegrd勘定科目表科目名English.HeaderText = "科目名English"
        Me.objColumnStylegrd勘定科目表科目名English.MappingName = "科目名English"
        Me.objColumnStylegrd勘定科目表科目名English.Width = 75
        '
        'objColumnStylegrd勘定科目表科目内容
        '
        Me.objColumnStylegrd勘定科目表科目内容.Format = ""
        Me.objColumnStylegrd勘定科目表科目内容.FormatInfo = Nothing
        Me.objColumnStylegrd勘定科目表科目内容.HeaderText = "科目内容"
        Me.objColumnStylegrd勘定科目表科目内容.MappingName = "科目内容"
        Me.objColumnStylegrd勘定科目表科目内容.Width = 75
        '
        'DataForm勘定科目表
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.ClientSize = New System.Drawing.Size(656, 250)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnLoad, Me.btnUpdate, Me.btnCancelAll, Me.grd勘定科目表})
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "DataForm勘定科目表"
        Me.Text = "DataForm勘定科目表"
        CType(Me.objDataset勘定科目表, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd勘定科目表, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
