Namespace siwake
Partial Class FormCONN
	Inherits System.Windows.Forms.Form

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	
	Friend WithEvents LabelUSname As System.Windows.Forms.Label
	Friend WithEvents Button終了 As System.Windows.Forms.Button
	Friend WithEvents Button進む As System.Windows.Forms.Button
	Friend WithEvents LabelDBname As System.Windows.Forms.Label
	Friend WithEvents Buttonキャンセル As System.Windows.Forms.Button
	Friend WithEvents DBname As System.Windows.Forms.TextBox
	Friend WithEvents LabelPCname As System.Windows.Forms.Label
	Friend WithEvents PCname As System.Windows.Forms.TextBox
	Friend WithEvents LabelPass As System.Windows.Forms.Label
	Friend WithEvents USname As System.Windows.Forms.TextBox
	Friend WithEvents Pass As System.Windows.Forms.TextBox
	'注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'修正するには Windows フォーム デザイナを使用してください。  
	'コード エディタは使用しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Buttonキャンセル = New System.Windows.Forms.Button
		Me.Button進む = New System.Windows.Forms.Button
		Me.LabelDBname = New System.Windows.Forms.Label
		Me.DBname = New System.Windows.Forms.TextBox
		Me.LabelPCname = New System.Windows.Forms.Label
		Me.PCname = New System.Windows.Forms.TextBox
		Me.LabelPass = New System.Windows.Forms.Label
		Me.Pass = New System.Windows.Forms.TextBox
		Me.LabelUSname = New System.Windows.Forms.Label
		Me.USname = New System.Windows.Forms.TextBox
		Me.Button終了 = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'Buttonキャンセル
		'
		Me.Buttonキャンセル.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Buttonキャンセル.Location = New System.Drawing.Point(480, 112)
		Me.Buttonキャンセル.Name = "Buttonキャンセル"
		Me.Buttonキャンセル.Size = New System.Drawing.Size(112, 56)
		Me.Buttonキャンセル.TabIndex = 6
		Me.Buttonキャンセル.Text = "キャンセル"
		'
		'Button進む
		'
		Me.Button進む.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button進む.Location = New System.Drawing.Point(480, 52)
		Me.Button進む.Name = "Button進む"
		Me.Button進む.Size = New System.Drawing.Size(112, 56)
		Me.Button進む.TabIndex = 5
		Me.Button進む.Text = "進む"
		'
		'LabelDBname
		'
		Me.LabelDBname.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LabelDBname.Location = New System.Drawing.Point(56, 112)
		Me.LabelDBname.Name = "LabelDBname"
		Me.LabelDBname.Size = New System.Drawing.Size(368, 27)
		Me.LabelDBname.TabIndex = 9
		Me.LabelDBname.Text = "SQLServerデーターベース名："
		'
		'DBname
		'
		Me.DBname.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DBname.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.DBname.Location = New System.Drawing.Point(120, 144)
		Me.DBname.Name = "DBname"
		Me.DBname.Size = New System.Drawing.Size(192, 22)
		Me.DBname.TabIndex = 2
		Me.DBname.Text = ""
		'
		'LabelPCname
		'
		Me.LabelPCname.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LabelPCname.Location = New System.Drawing.Point(56, 40)
		Me.LabelPCname.Name = "LabelPCname"
		Me.LabelPCname.Size = New System.Drawing.Size(368, 27)
		Me.LabelPCname.TabIndex = 7
		Me.LabelPCname.Text = "コンピューター名（SQLServerサーバー）："
		'
		'PCname
		'
		Me.PCname.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.PCname.AutoSize = False
		Me.PCname.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.PCname.Location = New System.Drawing.Point(120, 72)
		Me.PCname.Name = "PCname"
        Me.PCname.ReadOnly = False
		Me.PCname.Size = New System.Drawing.Size(192, 23)
		Me.PCname.TabIndex = 1
		Me.PCname.Text = ""
		'
		'LabelPass
		'
		Me.LabelPass.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.LabelPass.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelPass.Location = New System.Drawing.Point(64, 248)
		Me.LabelPass.Name = "LabelPass"
		Me.LabelPass.Size = New System.Drawing.Size(368, 23)
		Me.LabelPass.TabIndex = 15
		Me.LabelPass.Text = "パスワードを入力してください"
		'
		'Pass
		'
		Me.Pass.AutoSize = False
		Me.Pass.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Pass.Location = New System.Drawing.Point(120, 272)
		Me.Pass.Name = "Pass"
		Me.Pass.Size = New System.Drawing.Size(192, 24)
		Me.Pass.TabIndex = 4
		Me.Pass.Text = ""
		'
		'LabelUSname
		'
		Me.LabelUSname.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.LabelUSname.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LabelUSname.Location = New System.Drawing.Point(56, 184)
		Me.LabelUSname.Name = "LabelUSname"
		Me.LabelUSname.Size = New System.Drawing.Size(368, 23)
		Me.LabelUSname.TabIndex = 13
		Me.LabelUSname.Text = "ユーザー名（SQLServer認証）："
		'
		'USname
		'
		Me.USname.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.USname.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.USname.Location = New System.Drawing.Point(120, 208)
		Me.USname.Name = "USname"
        Me.USname.ReadOnly = False
		Me.USname.Size = New System.Drawing.Size(192, 22)
		Me.USname.TabIndex = 3
		Me.USname.Text = ""
		'
		'Button終了
		'
		Me.Button終了.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button終了.Location = New System.Drawing.Point(480, 224)
		Me.Button終了.Name = "Button終了"
		Me.Button終了.Size = New System.Drawing.Size(112, 56)
		Me.Button終了.TabIndex = 7
		Me.Button終了.Text = "終了"
		'
		'FormCONN
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
		Me.ClientSize = New System.Drawing.Size(664, 350)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button終了, Me.LabelPass, Me.Pass, Me.LabelUSname, Me.USname, Me.Buttonキャンセル, Me.Button進む, Me.LabelDBname, Me.DBname, Me.LabelPCname, Me.PCname})
		Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Name = "FormCONN"
		Me.Text = "接続情報"
		Me.ResumeLayout(False)

	End Sub
End Class
End Namespace
