Option Strict Off
Option Explicit On
Namespace siwake
Partial Class FormMENUE
#Region "Windows フォーム デザイナで生成されたコード "
    'Form は、コンポーネント一覧をクリーンアップする Dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Friend WithEvents PanelDAILY As System.Windows.Forms.Panel
    Public WithEvents Option仕訳伝票入力 As System.Windows.Forms.RadioButton
    Public WithEvents Option仕訳伝票更新 As System.Windows.Forms.RadioButton
    Public WithEvents Option合計試算表 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelYEARLY As System.Windows.Forms.Panel
    Public WithEvents Option決算伝票入力 As System.Windows.Forms.RadioButton
    Public WithEvents Option決算伝票更新 As System.Windows.Forms.RadioButton
    Public WithEvents Option決算諸表 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelPROJECT As System.Windows.Forms.Panel
    Public WithEvents Option事業情報 As System.Windows.Forms.RadioButton
    Friend WithEvents LabelkaisyaNO As System.Windows.Forms.Label
    Friend WithEvents Labelkaisyaname As System.Windows.Forms.Label
    Public WithEvents Commandスタート As System.Windows.Forms.Button
    Public WithEvents Command終了 As System.Windows.Forms.Button
    Public WithEvents Frameプログラム As System.Windows.Forms.GroupBox
    Friend WithEvents コメント As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelLANRIVO As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PanelPROJECT = New System.Windows.Forms.Panel
        Me.Option事業情報 = New System.Windows.Forms.RadioButton
        Me.PanelDAILY = New System.Windows.Forms.Panel
        Me.Option仕訳伝票入力 = New System.Windows.Forms.RadioButton
        Me.Option仕訳伝票更新 = New System.Windows.Forms.RadioButton
        Me.Option合計試算表 = New System.Windows.Forms.RadioButton
        Me.PanelYEARLY = New System.Windows.Forms.Panel
        Me.Option決算伝票入力 = New System.Windows.Forms.RadioButton
        Me.Option決算伝票更新 = New System.Windows.Forms.RadioButton
        Me.Option決算諸表 = New System.Windows.Forms.RadioButton
        Me.Frameプログラム = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LabelkaisyaNO = New System.Windows.Forms.Label
        Me.Labelkaisyaname = New System.Windows.Forms.Label
        Me.コメント = New System.Windows.Forms.TextBox
        Me.Commandスタート = New System.Windows.Forms.Button
        Me.Command終了 = New System.Windows.Forms.Button
        Me.LinkLabelLANRIVO = New System.Windows.Forms.LinkLabel
        Me.PanelPROJECT.SuspendLayout()
        Me.PanelDAILY.SuspendLayout()
        Me.PanelYEARLY.SuspendLayout()
        Me.Frameプログラム.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1 Label2 LabelkaisyaNO Labelkaisyaname
        '
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.Text = "会社NO"
        Me.LabelkaisyaNO.Location = New System.Drawing.Point(80, 12)
        Me.LabelkaisyaNO.Size = New System.Drawing.Size(60, 20)
        Me.LabelkaisyaNO.Name = "LabelkaisyaNO"
        Me.Label2.Location = New System.Drawing.Point(150, 12)
        Me.Label2.Size = New System.Drawing.Size(60, 20)
        Me.Label2.Text = "会社名"
        Me.Labelkaisyaname.Location = New System.Drawing.Point(210, 12)
        Me.Labelkaisyaname.Size = New System.Drawing.Size(200, 20)
        Me.Labelkaisyaname.Name = "Labelkaisyaname"
        '
        'PanelPROJECT
        '
        Me.Option事業情報.Location = New System.Drawing.Point(8, 8)
        Me.Option事業情報.Size = New System.Drawing.Size(160, 24)
        Me.Option事業情報.Name = "Option事業情報"
        Me.Option事業情報.Text = "事業情報"
        Me.PanelPROJECT.Controls.Add(Me.Option事業情報)
        Me.PanelPROJECT.Location = New System.Drawing.Point(8, 20)
        Me.PanelPROJECT.Size = New System.Drawing.Size(180, 40)
        Me.PanelPROJECT.Name = "PanelPROJECT"
        '
        'PanelDAILY
        '
        Me.Option仕訳伝票入力.Location = New System.Drawing.Point(8, 8)
        Me.Option仕訳伝票入力.Size = New System.Drawing.Size(160, 24)
        Me.Option仕訳伝票入力.Name = "Option仕訳伝票入力"
        Me.Option仕訳伝票入力.Text = "仕訳伝票入力"
        Me.Option仕訳伝票更新.Location = New System.Drawing.Point(8, 36)
        Me.Option仕訳伝票更新.Size = New System.Drawing.Size(160, 24)
        Me.Option仕訳伝票更新.Name = "Option仕訳伝票更新"
        Me.Option仕訳伝票更新.Text = "仕訳伝票更新"
        Me.Option合計試算表.Location = New System.Drawing.Point(8, 64)
        Me.Option合計試算表.Size = New System.Drawing.Size(160, 24)
        Me.Option合計試算表.Name = "Option合計試算表"
        Me.Option合計試算表.Text = "合計試算表"
        Me.PanelDAILY.Controls.AddRange(New System.Windows.Forms.Control() {Me.Option仕訳伝票入力, Me.Option仕訳伝票更新, Me.Option合計試算表})
        Me.PanelDAILY.Location = New System.Drawing.Point(8, 64)
        Me.PanelDAILY.Size = New System.Drawing.Size(180, 96)
        Me.PanelDAILY.Name = "PanelDAILY"
        '
        'PanelYEARLY
        '
        Me.Option決算伝票入力.Location = New System.Drawing.Point(8, 8)
        Me.Option決算伝票入力.Size = New System.Drawing.Size(160, 24)
        Me.Option決算伝票入力.Name = "Option決算伝票入力"
        Me.Option決算伝票入力.Text = "決算伝票入力"
        Me.Option決算伝票更新.Location = New System.Drawing.Point(8, 36)
        Me.Option決算伝票更新.Size = New System.Drawing.Size(160, 24)
        Me.Option決算伝票更新.Name = "Option決算伝票更新"
        Me.Option決算伝票更新.Text = "決算伝票更新"
        Me.Option決算諸表.Location = New System.Drawing.Point(8, 64)
        Me.Option決算諸表.Size = New System.Drawing.Size(160, 24)
        Me.Option決算諸表.Name = "Option決算諸表"
        Me.Option決算諸表.Text = "決算諸表"
        Me.PanelYEARLY.Controls.AddRange(New System.Windows.Forms.Control() {Me.Option決算伝票入力, Me.Option決算伝票更新, Me.Option決算諸表})
        Me.PanelYEARLY.Location = New System.Drawing.Point(196, 64)
        Me.PanelYEARLY.Size = New System.Drawing.Size(180, 96)
        Me.PanelYEARLY.Name = "PanelYEARLY"
        '
        'Frameプログラム
        '
        Me.Label3.Location = New System.Drawing.Point(16, 166)
        Me.Label3.Size = New System.Drawing.Size(160, 16)
        Me.Label3.Text = "日次処理"
        Me.Label4.Location = New System.Drawing.Point(204, 166)
        Me.Label4.Size = New System.Drawing.Size(160, 16)
        Me.Label4.Text = "決算処理"
        Me.Frameプログラム.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelPROJECT, Me.PanelDAILY, Me.PanelYEARLY, Me.Label3, Me.Label4})
        Me.Frameプログラム.Location = New System.Drawing.Point(12, 40)
        Me.Frameプログラム.Size = New System.Drawing.Size(388, 188)
        Me.Frameプログラム.Name = "Frameプログラム"
        Me.Frameプログラム.Text = "プログラム"
        '
        'コメント Commandスタート Command終了 LinkLabelLANRIVO
        '
        Me.コメント.Location = New System.Drawing.Point(12, 236)
        Me.コメント.Size = New System.Drawing.Size(388, 20)
        Me.コメント.ReadOnly = True
        Me.コメント.Name = "コメント"
        Me.Commandスタート.Location = New System.Drawing.Point(12, 264)
        Me.Commandスタート.Size = New System.Drawing.Size(120, 32)
        Me.Commandスタート.Name = "Commandスタート"
        Me.Commandスタート.Text = "スタート"
        Me.Command終了.Location = New System.Drawing.Point(280, 264)
        Me.Command終了.Size = New System.Drawing.Size(120, 32)
        Me.Command終了.Name = "Command終了"
        Me.Command終了.Text = "終了"
        Me.LinkLabelLANRIVO.Location = New System.Drawing.Point(12, 304)
        Me.LinkLabelLANRIVO.Size = New System.Drawing.Size(388, 20)
        Me.LinkLabelLANRIVO.Name = "LinkLabelLANRIVO"
        Me.LinkLabelLANRIVO.Text = "http://www.vendor.example"
        '
        'FormMENUE
        '
        Me.ClientSize = New System.Drawing.Size(412, 332)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.LabelkaisyaNO, Me.Label2, Me.Labelkaisyaname, Me.Frameプログラム, Me.コメント, Me.Commandスタート, Me.Command終了, Me.LinkLabelLANRIVO})
        Me.Name = "FormMENUE"
        Me.Text = "簡単仕訳"
        Me.PanelPROJECT.ResumeLayout(False)
        Me.PanelDAILY.ResumeLayout(False)
        Me.PanelYEARLY.ResumeLayout(False)
        Me.Frameプログラム.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
End Namespace
