Namespace siwake
Partial Class Form勘定科目表
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SqlDataAdapter1 As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Friend WithEvents Button戻る As System.Windows.Forms.Button
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents Button更新 As System.Windows.Forms.Button
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DataSetKamoku1 As siwake.DataSetKamoku
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.DataSetKamoku1 = New siwake.DataSetKamoku
        Me.Button更新 = New System.Windows.Forms.Button
        Me.Button戻る = New System.Windows.Forms.Button
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlDataAdapter1 = New System.Data.SqlClient.SqlDataAdapter
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetKamoku1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGrid1
        '
        Me.DataGrid1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGrid1.DataMember = "勘定科目表"
        Me.DataGrid1.DataSource = Me.DataSetKamoku1
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(424, 176)
        Me.DataGrid1.TabIndex = 0
        '
        'DataSetKamoku1
        '
        Me.DataSetKamoku1.DataSetName = "DataSetKamoku"
        Me.DataSetKamoku1.Locale = New System.Globalization.CultureInfo("ja-JP")
        Me.DataSetKamoku1.Namespace = "http://www.tempuri.org/DataSetKamoku.xsd"
        '
        'Button更新
        '
        Me.Button更新.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Button更新.Location = New System.Drawing.Point(24, 184)
        Me.Button更新.Name = "Button更新"
        Me.Button更新.Size = New System.Drawing.Size(120, 64)
        Me.Button更新.TabIndex = 1
        Me.Button更新.Text = "データの更新"
        '
        'Button戻る
        '
        Me.Button戻る.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Button戻る.Location = New System.Drawing.Point(320, 192)
        Me.Button戻る.Name = "Button戻る"
        Me.Button戻る.Size = New System.Drawing.Size(104, 56)
        Me.Button戻る.TabIndex = 2
        Me.Button戻る.Text = "キャンセル"
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT 科目ID, 補助科目ID, 科目区分, 科目名, 科目名English, RecordID, 科目内容 FROM 勘定科目表"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = wConnectionString
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = "INSERT INTO 勘定科目表(科目ID, 補助科目ID, 科目区分, 科目名, 科目名English, RecordID, 科目内容" & _
            ") VALUES (@科目ID, @補助科目ID, @科目区分, @科目名, @科目名English, @RecordID, @科目内容); SELE" & _
            "CT 科目ID, 補助科目ID, 科目区分, 科目名, 科目名English, RecordID, 科目内容 FROM 勘定科目表 WHER" & _
            "E (科目ID = @科目ID) AND (補助科目ID = @補助科目ID)"
        Me.SqlInsertCommand1.Connection = Me.SqlConnection1
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@科目ID", System.Data.SqlDbType.VarChar, 3, "科目ID"))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@補助科目ID", System.Data.SqlDbType.VarChar, 2, "補助科目ID"))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@科目区分", System.Data.SqlDbType.VarChar, 1, "科目区分"))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@科目名", System.Data.SqlDbType.VarChar, 50, "科目名"))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@科目名English", System.Data.SqlDbType.VarChar, 50, "科目名English"))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@RecordID", System.Data.SqlDbType.VarChar, 1, "RecordID"))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@科目内容", System.Data.SqlDbType.VarChar, 200, "科目内容"))
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = "UPDATE 勘定科目表 SET 科目ID = @科目ID, 補助科目ID = @補助科目ID, 科目区分 = @科目区分, 科目名 = @科" & _
            "目名, 科目名English = @科目名English, RecordID = @RecordID, 科目内容 = @科目内容 WHERE (科目ID = @O" & _
            "riginal_科目ID) AND (補助科目ID = @Original_補助科目ID) AND (RecordID = @Original_RecordID OR @Or" & _
            "iginal_RecordID IS NULL AND RecordID IS NULL) AND (科目内容 = @Original_科目内容 OR @Original_科目内容 I" & _
            "S NULL AND 科目内容 IS NULL) AND (科目区分 = @Original_科目区分 OR @Original_科目区分 IS NULL AND 科目区分 IS NU" & _
            "LL) AND (科目名 = @Original_科目名 OR @Original_科目名 IS NULL AND 科目名 IS NULL) AND (科目名English = @Or" & _
            "iginal_科目名English OR @Original_科目名English IS NULL AND 科目名English IS NULL); SELECT 科目ID, 補助科目ID," & _
            " 科目区分, 科目名, 科目名English, RecordID, 科目内容 FROM 勘定科目表 WHERE (科目ID = @科目ID) AND (補助科目ID = @補助科目ID)"
        Me.SqlUpdateCommand1.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@科目ID", System.Data.SqlDbType.VarChar, 3, "科目ID"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@補助科目ID", System.Data.SqlDbType.VarChar, 2, "補助科目ID"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@科目区分", System.Data.SqlDbType.VarChar, 1, "科目区分"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@科目名", System.Data.SqlDbType.VarChar, 50, "科目名"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@科目名English", System.Data.SqlDbType.VarChar, 50, "科目名English"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@RecordID", System.Data.SqlDbType.VarChar, 1, "RecordID"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@科目内容", System.Data.SqlDbType.VarChar, 200, "科目内容"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_科目ID", System.Data.SqlDbType.VarChar, 3, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "科目ID", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_補助科目ID", System.Data.SqlDbType.VarChar, 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "補助科目ID", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_RecordID", System.Data.SqlDbType.VarChar, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RecordID", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_科目内容", System.Data.SqlDbType.VarChar, 200, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "科目内容", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_科目区分", System.Data.SqlDbType.VarChar, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "科目区分", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_科目名", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "科目名", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_科目名English", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "科目名English", System.Data.DataRowVersion.Original, Nothing))
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM 勘定科目表 WHERE (科目ID = @Original_科目ID) AND (補助科目ID = @Original_補助科目ID) AN" & _
            "D (RecordID = @Original_RecordID OR @Original_RecordID IS NULL AND RecordID IS NULL) AND (科目内容 =" & _
            " @Original_科目内容 OR @Original_科目内容 IS NULL AND 科目内容 IS NULL) AND (科目区分 = @Original_科目区分 O" & _
            "R @Original_科目区分 IS NULL AND 科目区分 IS NULL) AND (科目名 = @Original_科目名 OR @Original_科目名 IS NU" & _
            "LL AND 科目名 IS NULL) AND (科目名English = @Original_科目名English OR @Original_科目名English IS NULL AND" & _
            " 科目名English IS NULL)"
        Me.SqlDeleteCommand1.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_科目ID", System.Data.SqlDbType.VarChar, 3, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "科目ID", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_補助科目ID", System.Data.SqlDbType.VarChar, 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "補助科目ID", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_RecordID", System.Data.SqlDbType.VarChar, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RecordID", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_科目内容", System.Data.SqlDbType.VarChar, 200, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "科目内容", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_科目区分", System.Data.SqlDbType.VarChar, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "科目区分", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_科目名", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "科目名", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_科目名English", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "科目名English", System.Data.DataRowVersion.Original, Nothing))
        '
        'SqlDataAdapter1
        '
        Me.SqlDataAdapter1.DeleteCommand = Me.SqlDeleteCommand1
        Me.SqlDataAdapter1.InsertCommand = Me.SqlInsertCommand1
        Me.SqlDataAdapter1.SelectCommand = Me.SqlSelectCommand1
        Me.SqlDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "勘定科目表", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("科目ID", "科目ID"), New System.Data.Common.DataColumnMapping("補助科目ID", "補助科目ID"), New System.Data.Common.DataColumnMapping("科目区分", "科目区分"), New System.Data.Common.DataColumnMapping("科目名", "科目名"), New System.Data.Common.DataColumnMapping("科目名English", "科目名English"), New System.Data.Common.DataColumnMapping("RecordID", "RecordID"), New System.Data.Common.DataColumnMapping("科目内容", "科目内容")})})
        Me.SqlDataAdapter1.UpdateCommand = Me.SqlUpdateCommand1
        '
        'Form勘定科目表
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.ClientSize = New System.Drawing.Size(432, 262)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button戻る, Me.Button更新, Me.DataGrid1})
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "Form勘定科目表"
        Me.Text = "勘定科目表"
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetKamoku1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
End Namespace
