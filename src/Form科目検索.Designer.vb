Namespace siwake
Partial Class Form科目検索

    Friend WithEvents GroupBox補助科目ID As System.Windows.Forms.GroupBox
    Friend WithEvents 補助科目ID表示 As System.Windows.Forms.TextBox
    Friend WithEvents 科目ID表示 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox科目区分表示 As System.Windows.Forms.GroupBox
    Friend WithEvents 科目区分表示 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox科目名表示 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox科目ID表示 As System.Windows.Forms.GroupBox
    Friend WithEvents 科目名表示 As System.Windows.Forms.TextBox
    Friend WithEvents Button確定 As System.Windows.Forms.Button
    Friend WithEvents Button科目名検索 As System.Windows.Forms.Button
    Friend WithEvents CheckBoxRecordID表示 As System.Windows.Forms.CheckBox
    Friend WithEvents SqlDataAdapter1 As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Friend WithEvents GroupBox科目名 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox科目内容 As System.Windows.Forms.GroupBox
    Friend WithEvents 科目内容表示 As System.Windows.Forms.TextBox
    Friend WithEvents Button変更 As System.Windows.Forms.Button
    Friend WithEvents Button科目区分検索 As System.Windows.Forms.Button
    Friend WithEvents GroupBox科目区分 As System.Windows.Forms.GroupBox
    Friend WithEvents Button科目番号検索 As System.Windows.Forms.Button
    Friend WithEvents GroupBox科目番号 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGrid科目検索 As System.Windows.Forms.DataGrid
    Friend WithEvents 科目ID As System.Windows.Forms.TextBox
    Friend WithEvents 補助科目ID As System.Windows.Forms.TextBox
    Friend WithEvents 科目区分 As System.Windows.Forms.TextBox
    Friend WithEvents 科目名 As System.Windows.Forms.TextBox
    Friend WithEvents Buttonキャンセル As System.Windows.Forms.Button

#Region " Windows フォーム デザイナで生成されたコード "

    'フォームが dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタは使用しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox科目番号 = New System.Windows.Forms.GroupBox()
        Me.Button科目番号検索 = New System.Windows.Forms.Button()
        Me.補助科目ID = New System.Windows.Forms.TextBox()
        Me.科目ID = New System.Windows.Forms.TextBox()
        Me.GroupBox科目区分 = New System.Windows.Forms.GroupBox()
        Me.Button科目区分検索 = New System.Windows.Forms.Button()
        Me.科目区分 = New System.Windows.Forms.TextBox()
        Me.GroupBox科目名 = New System.Windows.Forms.GroupBox()
        Me.Button科目名検索 = New System.Windows.Forms.Button()
        Me.科目名 = New System.Windows.Forms.TextBox()
        Me.GroupBox科目ID表示 = New System.Windows.Forms.GroupBox()
        Me.科目ID表示 = New System.Windows.Forms.TextBox()
        Me.GroupBox補助科目ID = New System.Windows.Forms.GroupBox()
        Me.補助科目ID表示 = New System.Windows.Forms.TextBox()
        Me.GroupBox科目区分表示 = New System.Windows.Forms.GroupBox()
        Me.科目区分表示 = New System.Windows.Forms.TextBox()
        Me.GroupBox科目名表示 = New System.Windows.Forms.GroupBox()
        Me.科目名表示 = New System.Windows.Forms.TextBox()
        Me.CheckBoxRecordID表示 = New System.Windows.Forms.CheckBox()
        Me.Button確定 = New System.Windows.Forms.Button()
        Me.Buttonキャンセル = New System.Windows.Forms.Button()
        Me.DataGrid科目検索 = New System.Windows.Forms.DataGrid()
        Me.SqlDataAdapter1 = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection()
        Me.GroupBox科目内容 = New System.Windows.Forms.GroupBox()
        Me.科目内容表示 = New System.Windows.Forms.TextBox()
        Me.Button変更 = New System.Windows.Forms.Button()
        Me.GroupBox科目番号.SuspendLayout()
        Me.GroupBox科目区分.SuspendLayout()
        Me.GroupBox科目名.SuspendLayout()
        Me.GroupBox科目ID表示.SuspendLayout()
        Me.GroupBox補助科目ID.SuspendLayout()
        Me.GroupBox科目区分表示.SuspendLayout()
        Me.GroupBox科目名表示.SuspendLayout()
        CType(Me.DataGrid科目検索, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox科目内容.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox科目番号
        '
        Me.GroupBox科目番号.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button科目番号検索, Me.補助科目ID, Me.科目ID})
        Me.GroupBox科目番号.Location = New System.Drawing.Point(24, 24)
        Me.GroupBox科目番号.Name = "GroupBox科目番号"
        Me.GroupBox科目番号.Size = New System.Drawing.Size(200, 56)
        Me.GroupBox科目番号.TabIndex = 0
        Me.GroupBox科目番号.TabStop = False
        Me.GroupBox科目番号.Text = "科目番号"
        '
        'Button科目番号検索
        '
        Me.Button科目番号検索.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button科目番号検索.Location = New System.Drawing.Point(112, 16)
        Me.Button科目番号検索.Name = "Button科目番号検索"
        Me.Button科目番号検索.Size = New System.Drawing.Size(80, 32)
        Me.Button科目番号検索.TabIndex = 2
        Me.Button科目番号検索.Text = "検索"
        '
        '補助科目ID
        '
        Me.補助科目ID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.補助科目ID.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.補助科目ID.Location = New System.Drawing.Point(80, 16)
        Me.補助科目ID.Name = "補助科目ID"
        Me.補助科目ID.Size = New System.Drawing.Size(32, 26)
        Me.補助科目ID.TabIndex = 1
        Me.補助科目ID.Text = ""
        '
        '科目ID
        '
        Me.科目ID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.科目ID.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.科目ID.Location = New System.Drawing.Point(8, 16)
        Me.科目ID.Name = "科目ID"
        Me.科目ID.Size = New System.Drawing.Size(72, 26)
        Me.科目ID.TabIndex = 0
        Me.科目ID.Text = ""
        '
        'GroupBox科目区分
        '
        Me.GroupBox科目区分.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox科目区分.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button科目区分検索, Me.科目区分})
        Me.GroupBox科目区分.Location = New System.Drawing.Point(24, 88)
        Me.GroupBox科目区分.Name = "GroupBox科目区分"
        Me.GroupBox科目区分.Size = New System.Drawing.Size(136, 56)
        Me.GroupBox科目区分.TabIndex = 1
        Me.GroupBox科目区分.TabStop = False
        Me.GroupBox科目区分.Text = "科目区分"
        '
        'Button科目区分検索
        '
        Me.Button科目区分検索.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button科目区分検索.Location = New System.Drawing.Point(48, 16)
        Me.Button科目区分検索.Name = "Button科目区分検索"
        Me.Button科目区分検索.Size = New System.Drawing.Size(80, 32)
        Me.Button科目区分検索.TabIndex = 2
        Me.Button科目区分検索.Text = "検索"
        '
        '科目区分
        '
        Me.科目区分.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.科目区分.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.科目区分.Location = New System.Drawing.Point(8, 16)
        Me.科目区分.Name = "科目区分"
        Me.科目区分.Size = New System.Drawing.Size(40, 26)
        Me.科目区分.TabIndex = 0
        Me.科目区分.Text = ""
        '
        'GroupBox科目名
        '
        Me.GroupBox科目名.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button科目名検索, Me.科目名})
        Me.GroupBox科目名.Location = New System.Drawing.Point(24, 152)
        Me.GroupBox科目名.Name = "GroupBox科目名"
        Me.GroupBox科目名.Size = New System.Drawing.Size(344, 56)
        Me.GroupBox科目名.TabIndex = 2
        Me.GroupBox科目名.TabStop = False
        Me.GroupBox科目名.Text = "科目名"
        '
        'Button科目名検索
        '
        Me.Button科目名検索.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button科目名検索.Location = New System.Drawing.Point(256, 16)
        Me.Button科目名検索.Name = "Button科目名検索"
        Me.Button科目名検索.Size = New System.Drawing.Size(80, 32)
        Me.Button科目名検索.TabIndex = 2
        Me.Button科目名検索.Text = "検索"
        '
        '科目名
        '
        Me.科目名.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.科目名.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.科目名.Location = New System.Drawing.Point(8, 16)
        Me.科目名.Name = "科目名"
        Me.科目名.Size = New System.Drawing.Size(248, 26)
        Me.科目名.TabIndex = 0
        Me.科目名.Text = ""
        '
        'GroupBox科目ID表示
        '
        Me.GroupBox科目ID表示.Controls.AddRange(New System.Windows.Forms.Control() {Me.科目ID表示})
        Me.GroupBox科目ID表示.Location = New System.Drawing.Point(384, 24)
        Me.GroupBox科目ID表示.Name = "GroupBox科目ID表示"
        Me.GroupBox科目ID表示.Size = New System.Drawing.Size(96, 56)
        Me.GroupBox科目ID表示.TabIndex = 4
        Me.GroupBox科目ID表示.TabStop = False
        Me.GroupBox科目ID表示.Text = "科目ID"
        '
        '科目ID表示
        '
        Me.科目ID表示.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.科目ID表示.BackColor = System.Drawing.SystemColors.ControlLight
        Me.科目ID表示.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.科目ID表示.Location = New System.Drawing.Point(8, 16)
        Me.科目ID表示.Name = "科目ID表示"
        Me.科目ID表示.ReadOnly = True
        Me.科目ID表示.Size = New System.Drawing.Size(80, 26)
        Me.科目ID表示.TabIndex = 0
        Me.科目ID表示.Text = ""
        '
        'GroupBox補助科目ID
        '
        Me.GroupBox補助科目ID.Controls.AddRange(New System.Windows.Forms.Control() {Me.補助科目ID表示})
        Me.GroupBox補助科目ID.Location = New System.Drawing.Point(480, 24)
        Me.GroupBox補助科目ID.Name = "GroupBox補助科目ID"
        Me.GroupBox補助科目ID.Size = New System.Drawing.Size(56, 56)
        Me.GroupBox補助科目ID.TabIndex = 5
        Me.GroupBox補助科目ID.TabStop = False
        Me.GroupBox補助科目ID.Text = "補助ID"
        '
        '補助科目ID表示
        '
        Me.補助科目ID表示.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.補助科目ID表示.BackColor = System.Drawing.SystemColors.ControlLight
        Me.補助科目ID表示.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.補助科目ID表示.Location = New System.Drawing.Point(8, 16)
        Me.補助科目ID表示.Name = "補助科目ID表示"
        Me.補助科目ID表示.ReadOnly = True
        Me.補助科目ID表示.Size = New System.Drawing.Size(40, 26)
        Me.補助科目ID表示.TabIndex = 0
        Me.補助科目ID表示.Text = ""
        '
        'GroupBox科目区分表示
        '
        Me.GroupBox科目区分表示.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox科目区分表示.Controls.AddRange(New System.Windows.Forms.Control() {Me.科目区分表示})
        Me.GroupBox科目区分表示.Location = New System.Drawing.Point(552, 24)
        Me.GroupBox科目区分表示.Name = "GroupBox科目区分表示"
        Me.GroupBox科目区分表示.Size = New System.Drawing.Size(72, 56)
        Me.GroupBox科目区分表示.TabIndex = 6
        Me.GroupBox科目区分表示.TabStop = False
        Me.GroupBox科目区分表示.Text = "科目区分"
        '
        '科目区分表示
        '
        Me.科目区分表示.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.科目区分表示.BackColor = System.Drawing.SystemColors.ControlLight
        Me.科目区分表示.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.科目区分表示.Location = New System.Drawing.Point(8, 16)
        Me.科目区分表示.Name = "科目区分表示"
        Me.科目区分表示.ReadOnly = True
        Me.科目区分表示.Size = New System.Drawing.Size(40, 26)
        Me.科目区分表示.TabIndex = 0
        Me.科目区分表示.Text = ""
        '
        'GroupBox科目名表示
        '
        Me.GroupBox科目名表示.Controls.AddRange(New System.Windows.Forms.Control() {Me.科目名表示})
        Me.GroupBox科目名表示.Location = New System.Drawing.Point(384, 88)
        Me.GroupBox科目名表示.Name = "GroupBox科目名表示"
        Me.GroupBox科目名表示.Size = New System.Drawing.Size(336, 56)
        Me.GroupBox科目名表示.TabIndex = 7
        Me.GroupBox科目名表示.TabStop = False
        Me.GroupBox科目名表示.Text = "科目名"
        '
        '科目名表示
        '
        Me.科目名表示.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.科目名表示.BackColor = System.Drawing.SystemColors.ControlLight
        Me.科目名表示.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.科目名表示.Location = New System.Drawing.Point(8, 16)
        Me.科目名表示.Name = "科目名表示"
        Me.科目名表示.ReadOnly = True
        Me.科目名表示.Size = New System.Drawing.Size(320, 26)
        Me.科目名表示.TabIndex = 0
        Me.科目名表示.Text = ""
        '
        'CheckBoxRecordID表示
        '
        Me.CheckBoxRecordID表示.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxRecordID表示.AutoCheck = False
        Me.CheckBoxRecordID表示.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBoxRecordID表示.Location = New System.Drawing.Point(640, 24)
        Me.CheckBoxRecordID表示.Name = "CheckBoxRecordID表示"
        Me.CheckBoxRecordID表示.Size = New System.Drawing.Size(96, 56)
        Me.CheckBoxRecordID表示.TabIndex = 8
        Me.CheckBoxRecordID表示.Text = "Record区分"
        '
        'Button確定
        '
        Me.Button確定.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button確定.Location = New System.Drawing.Point(760, 24)
        Me.Button確定.Name = "Button確定"
        Me.Button確定.Size = New System.Drawing.Size(96, 72)
        Me.Button確定.TabIndex = 11
        Me.Button確定.Text = "勘定科目確定"
        '
        'Buttonキャンセル
        '
        Me.Buttonキャンセル.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Buttonキャンセル.Location = New System.Drawing.Point(760, 112)
        Me.Buttonキャンセル.Name = "Buttonキャンセル"
        Me.Buttonキャンセル.Size = New System.Drawing.Size(96, 72)
        Me.Buttonキャンセル.TabIndex = 12
        Me.Buttonキャンセル.Text = "キャンセル"
        '
        'DataGrid科目検索
        '
        Me.DataGrid科目検索.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid科目検索.CaptionFont = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataGrid科目検索.DataMember = ""
        Me.DataGrid科目検索.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataGrid科目検索.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid科目検索.Location = New System.Drawing.Point(24, 248)
        Me.DataGrid科目検索.Name = "DataGrid科目検索"
        Me.DataGrid科目検索.PreferredColumnWidth = 100
        Me.DataGrid科目検索.ReadOnly = True
        Me.DataGrid科目検索.Size = New System.Drawing.Size(792, 208)
        Me.DataGrid科目検索.TabIndex = 13
        '
        'SqlDataAdapter1
        '
        Me.SqlDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "勘定科目表", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("科目番号", "科目番号"), New System.Data.Common.DataColumnMapping("補助科目番号", "補助科目番号"), New System.Data.Common.DataColumnMapping("科目区分", "科目区分"), New System.Data.Common.DataColumnMapping("勘定科目", "勘定科目"), New System.Data.Common.DataColumnMapping("Record区分", "Record区分")})})
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = wConnectionString
        '
        'GroupBox科目内容
        '
        Me.GroupBox科目内容.Controls.AddRange(New System.Windows.Forms.Control() {Me.科目内容表示})
        Me.GroupBox科目内容.Location = New System.Drawing.Point(384, 144)
        Me.GroupBox科目内容.Name = "GroupBox科目内容"
        Me.GroupBox科目内容.Size = New System.Drawing.Size(336, 88)
        Me.GroupBox科目内容.TabIndex = 14
        Me.GroupBox科目内容.TabStop = False
        Me.GroupBox科目内容.Text = "科目内容"
        '
        '科目内容表示
        '
        Me.科目内容表示.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.科目内容表示.BackColor = System.Drawing.SystemColors.ControlLight
        Me.科目内容表示.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.科目内容表示.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.科目内容表示.Location = New System.Drawing.Point(8, 16)
        Me.科目内容表示.Multiline = True
        Me.科目内容表示.Name = "科目内容表示"
        Me.科目内容表示.ReadOnly = True
        Me.科目内容表示.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.科目内容表示.Size = New System.Drawing.Size(320, 64)
        Me.科目内容表示.TabIndex = 0
        Me.科目内容表示.Text = ""
        '
        'Button変更
        '
        Me.Button変更.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button変更.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Button変更.Location = New System.Drawing.Point(824, 248)
        Me.Button変更.Name = "Button変更"
        Me.Button変更.Size = New System.Drawing.Size(32, 208)
        Me.Button変更.TabIndex = 15
        Me.Button変更.Text = "勘定科目表の変更"
        '
        'Form科目検索
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(880, 466)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button変更, Me.GroupBox科目内容, Me.DataGrid科目検索, Me.Buttonキャンセル, Me.Button確定, Me.CheckBoxRecordID表示, Me.GroupBox科目名表示, Me.GroupBox科目区分表示, Me.GroupBox補助科目ID, Me.GroupBox科目ID表示, Me.GroupBox科目名, Me.GroupBox科目区分, Me.GroupBox科目番号})
        Me.Name = "Form科目検索"
        Me.Text = "科目検索"
        Me.GroupBox科目番号.ResumeLayout(False)
        Me.GroupBox科目区分.ResumeLayout(False)
        Me.GroupBox科目名.ResumeLayout(False)
        Me.GroupBox科目ID表示.ResumeLayout(False)
        Me.GroupBox補助科目ID.ResumeLayout(False)
        Me.GroupBox科目区分表示.ResumeLayout(False)
        Me.GroupBox科目名表示.ResumeLayout(False)
        CType(Me.DataGrid科目検索, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox科目内容.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
