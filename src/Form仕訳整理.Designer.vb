Namespace siwake
Partial Class Form仕訳整理
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
    'コード エディタを使って変更しないでください。
    Friend WithEvents ListBox年度 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox月から As System.Windows.Forms.ListBox
    Friend WithEvents ListBox月まで As System.Windows.Forms.ListBox
    Friend WithEvents Button合計試算表 As System.Windows.Forms.Button
    Friend WithEvents 期名 As System.Windows.Forms.TextBox
    Friend WithEvents Label月まで As System.Windows.Forms.Label
    Friend WithEvents Button総勘定元帳 As System.Windows.Forms.Button
    Friend WithEvents Label月から As System.Windows.Forms.Label
    Friend WithEvents ButtonCLOSE As System.Windows.Forms.Button
    Friend WithEvents DataGrid合計残高試算表 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGrid総勘定元帳 As System.Windows.Forms.DataGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DataGrid総勘定元帳 = New System.Windows.Forms.DataGrid
        Me.ButtonCLOSE = New System.Windows.Forms.Button
        Me.Button合計試算表 = New System.Windows.Forms.Button
        Me.DataGrid合計残高試算表 = New System.Windows.Forms.DataGrid
        Me.ListBox年度 = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBox月から = New System.Windows.Forms.ListBox
        Me.Label月から = New System.Windows.Forms.Label
        Me.ListBox月まで = New System.Windows.Forms.ListBox
        Me.Label月まで = New System.Windows.Forms.Label
        Me.期名 = New System.Windows.Forms.TextBox
        Me.Button総勘定元帳 = New System.Windows.Forms.Button
        CType(Me.DataGrid総勘定元帳, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid合計残高試算表, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGrid総勘定元帳
        '
        Me.DataGrid総勘定元帳.DataMember = ""
        Me.DataGrid総勘定元帳.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid総勘定元帳.Location = New System.Drawing.Point(16, 104)
        Me.DataGrid総勘定元帳.Name = "DataGrid総勘定元帳"
        Me.DataGrid総勘定元帳.Size = New System.Drawing.Size(664, 160)
        Me.DataGrid総勘定元帳.TabIndex = 0
        '
        'ButtonCLOSE
        '
        Me.ButtonCLOSE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCLOSE.Location = New System.Drawing.Point(560, 480)
        Me.ButtonCLOSE.Name = "ButtonCLOSE"
        Me.ButtonCLOSE.Size = New System.Drawing.Size(120, 80)
        Me.ButtonCLOSE.TabIndex = 1
        Me.ButtonCLOSE.Text = "閉じる"
        '
        'Button合計試算表
        '
        Me.Button合計試算表.Location = New System.Drawing.Point(536, 360)
        Me.Button合計試算表.Name = "Button合計試算表"
        Me.Button合計試算表.Size = New System.Drawing.Size(144, 72)
        Me.Button合計試算表.TabIndex = 2
        Me.Button合計試算表.Text = "合計試算表"
        '
        'DataGrid合計残高試算表
        '
        Me.DataGrid合計残高試算表.DataMember = ""
        Me.DataGrid合計残高試算表.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid合計残高試算表.Location = New System.Drawing.Point(16, 344)
        Me.DataGrid合計残高試算表.Name = "DataGrid合計残高試算表"
        Me.DataGrid合計残高試算表.Size = New System.Drawing.Size(440, 296)
        Me.DataGrid合計残高試算表.TabIndex = 3
        '
        'ListBox年度
        '
        Me.ListBox年度.ItemHeight = 16
        Me.ListBox年度.Location = New System.Drawing.Point(24, 296)
        Me.ListBox年度.Name = "ListBox年度"
        Me.ListBox年度.Size = New System.Drawing.Size(104, 20)
        Me.ListBox年度.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(136, 296)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "年"
        '
        'ListBox月から
        '
        Me.ListBox月から.ItemHeight = 16
        Me.ListBox月から.Location = New System.Drawing.Point(256, 288)
        Me.ListBox月から.Name = "ListBox月から"
        Me.ListBox月から.Size = New System.Drawing.Size(56, 36)
        Me.ListBox月から.TabIndex = 6
        '
        'Label月から
        '
        Me.Label月から.Location = New System.Drawing.Point(320, 296)
        Me.Label月から.Name = "Label月から"
        Me.Label月から.Size = New System.Drawing.Size(64, 24)
        Me.Label月から.TabIndex = 7
        Me.Label月から.Text = "月初～"
        '
        'ListBox月まで
        '
        Me.ListBox月まで.ItemHeight = 16
        Me.ListBox月まで.Location = New System.Drawing.Point(392, 288)
        Me.ListBox月まで.Name = "ListBox月まで"
        Me.ListBox月まで.Size = New System.Drawing.Size(56, 36)
        Me.ListBox月まで.TabIndex = 8
        '
        'Label月まで
        '
        Me.Label月まで.Location = New System.Drawing.Point(456, 296)
        Me.Label月まで.Name = "Label月まで"
        Me.Label月まで.Size = New System.Drawing.Size(40, 24)
        Me.Label月まで.TabIndex = 9
        Me.Label月まで.Text = "月末"
        '
        '期名
        '
        Me.期名.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.期名.BackColor = System.Drawing.SystemColors.Control
        Me.期名.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.期名.Location = New System.Drawing.Point(168, 296)
        Me.期名.Name = "期名"
        Me.期名.Size = New System.Drawing.Size(72, 16)
        Me.期名.TabIndex = 10
        Me.期名.Text = ""
        '
        'Button総勘定元帳
        '
        Me.Button総勘定元帳.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button総勘定元帳.Location = New System.Drawing.Point(544, 16)
        Me.Button総勘定元帳.Name = "Button総勘定元帳"
        Me.Button総勘定元帳.Size = New System.Drawing.Size(136, 64)
        Me.Button総勘定元帳.TabIndex = 11
        Me.Button総勘定元帳.Text = "総勘定元帳"
        '
        'Form仕訳整理
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.ClientSize = New System.Drawing.Size(720, 658)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button総勘定元帳, Me.期名, Me.Label月まで, Me.ListBox月まで, Me.Label月から, Me.ListBox月から, Me.Label1, Me.ListBox年度, Me.DataGrid合計残高試算表, Me.Button合計試算表, Me.ButtonCLOSE, Me.DataGrid総勘定元帳})
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "Form仕訳整理"
        Me.Text = "仕訳整理"
        CType(Me.DataGrid総勘定元帳, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid合計残高試算表, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
