Namespace siwake
Partial Class Form仕訳決算
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button清算表 As System.Windows.Forms.Button
    Friend WithEvents DataGrid清算表 As System.Windows.Forms.DataGrid
    Friend WithEvents ListBox月まで As System.Windows.Forms.ListBox
    Friend WithEvents Button損益計算書 As System.Windows.Forms.Button
    Friend WithEvents Button貸借対照表 As System.Windows.Forms.Button
    Friend WithEvents 期名 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox月から As System.Windows.Forms.ListBox
    Friend WithEvents Label月まで As System.Windows.Forms.Label
    Friend WithEvents Label月から As System.Windows.Forms.Label
    Friend WithEvents ButtonCLOSE As System.Windows.Forms.Button
    Friend WithEvents ListBox年度 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DataGrid清算表 = New System.Windows.Forms.DataGrid()
        Me.Button損益計算書 = New System.Windows.Forms.Button()
        Me.Button貸借対照表 = New System.Windows.Forms.Button()
        Me.ButtonCLOSE = New System.Windows.Forms.Button()
        Me.期名 = New System.Windows.Forms.TextBox()
        Me.Label月まで = New System.Windows.Forms.Label()
        Me.ListBox月まで = New System.Windows.Forms.ListBox()
        Me.Label月から = New System.Windows.Forms.Label()
        Me.ListBox月から = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBox年度 = New System.Windows.Forms.ListBox()
        Me.Button清算表 = New System.Windows.Forms.Button()
        CType(Me.DataGrid清算表, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGrid清算表
        '
        Me.DataGrid清算表.DataMember = ""
        Me.DataGrid清算表.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid清算表.Location = New System.Drawing.Point(24, 96)
        Me.DataGrid清算表.Name = "DataGrid清算表"
        Me.DataGrid清算表.Size = New System.Drawing.Size(368, 440)
        Me.DataGrid清算表.TabIndex = 0
        '
        'Button損益計算書
        '
        Me.Button損益計算書.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button損益計算書.Location = New System.Drawing.Point(450, 300)
        Me.Button損益計算書.Name = "Button損益計算書"
        Me.Button損益計算書.Size = New System.Drawing.Size(152, 80)
        Me.Button損益計算書.TabIndex = 1
        Me.Button損益計算書.Text = "損益計算書"
        '
        'Button貸借対照表
        '
        Me.Button貸借対照表.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button貸借対照表.Location = New System.Drawing.Point(450, 200)
        Me.Button貸借対照表.Name = "Button貸借対照表"
        Me.Button貸借対照表.Size = New System.Drawing.Size(152, 80)
        Me.Button貸借対照表.TabIndex = 2
        Me.Button貸借対照表.Text = "貸借対照表"
        '
        'ButtonCLOSE
        '
        Me.ButtonCLOSE.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonCLOSE.Location = New System.Drawing.Point(500, 450)
        Me.ButtonCLOSE.Name = "ButtonCLOSE"
        Me.ButtonCLOSE.Size = New System.Drawing.Size(120, 80)
        Me.ButtonCLOSE.TabIndex = 3
        Me.ButtonCLOSE.Text = "閉じる"
        '
        '期名
        '
        Me.期名.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.期名.BackColor = System.Drawing.SystemColors.Control
        Me.期名.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.期名.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.期名.Location = New System.Drawing.Point(216, 24)
        Me.期名.Name = "期名"
        Me.期名.Size = New System.Drawing.Size(72, 16)
        Me.期名.TabIndex = 17
        Me.期名.Text = ""
        '
        'Label月まで
        '
        Me.Label月まで.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label月まで.Location = New System.Drawing.Point(504, 24)
        Me.Label月まで.Name = "Label月まで"
        Me.Label月まで.Size = New System.Drawing.Size(40, 24)
        Me.Label月まで.TabIndex = 16
        Me.Label月まで.Text = "月末"
        '
        'ListBox月まで
        '
        Me.ListBox月まで.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox月まで.ItemHeight = 16
        Me.ListBox月まで.Location = New System.Drawing.Point(440, 16)
        Me.ListBox月まで.Name = "ListBox月まで"
        Me.ListBox月まで.Size = New System.Drawing.Size(56, 36)
        Me.ListBox月まで.TabIndex = 15
        '
        'Label月から
        '
        Me.Label月から.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label月から.Location = New System.Drawing.Point(368, 24)
        Me.Label月から.Name = "Label月から"
        Me.Label月から.Size = New System.Drawing.Size(64, 24)
        Me.Label月から.TabIndex = 14
        Me.Label月から.Text = "月初～"
        '
        'ListBox月から
        '
        Me.ListBox月から.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox月から.ItemHeight = 16
        Me.ListBox月から.Location = New System.Drawing.Point(304, 16)
        Me.ListBox月から.Name = "ListBox月から"
        Me.ListBox月から.Size = New System.Drawing.Size(56, 36)
        Me.ListBox月から.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(184, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "年"
        '
        'ListBox年度
        '
        Me.ListBox年度.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox年度.ItemHeight = 16
        Me.ListBox年度.Location = New System.Drawing.Point(72, 16)
        Me.ListBox年度.Name = "ListBox年度"
        Me.ListBox年度.Size = New System.Drawing.Size(104, 36)
        Me.ListBox年度.TabIndex = 11
        '
        'Button清算表
        '
        Me.Button清算表.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button清算表.Location = New System.Drawing.Point(450, 100)
        Me.Button清算表.Name = "Button清算表"
        Me.Button清算表.Size = New System.Drawing.Size(152, 80)
        Me.Button清算表.TabIndex = 18
        Me.Button清算表.Text = "清算表"
        '
        'Form仕訳決算
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(672, 554)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button清算表, Me.期名, Me.Label月まで, Me.ListBox月まで, Me.Label月から, Me.ListBox月から, Me.Label1, Me.ListBox年度, Me.ButtonCLOSE, Me.Button貸借対照表, Me.Button損益計算書, Me.DataGrid清算表})
        Me.Name = "Form仕訳決算"
        Me.Text = "仕訳決算"
        CType(Me.DataGrid清算表, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
