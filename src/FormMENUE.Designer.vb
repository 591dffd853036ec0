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
#End Region
End Class
End Namespace
