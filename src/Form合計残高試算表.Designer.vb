Namespace siwake
Partial Class Form合計残高試算表
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CrystalReportViewer合計残高試算表 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CrystalReportViewer合計残高試算表 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.SuspendLayout()
        '
        'CrystalReportViewer合計残高試算表
        '
        Me.CrystalReportViewer合計残高試算表.ActiveViewIndex = -1
        Me.CrystalReportViewer合計残高試算表.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CrystalReportViewer合計残高試算表.Name = "CrystalReportViewer合計残高試算表"
        Me.CrystalReportViewer合計残高試算表.ReportSource = Nothing
        Me.CrystalReportViewer合計残高試算表.Size = New System.Drawing.Size(712, 586)
        Me.CrystalReportViewer合計残高試算表.TabIndex = 0
        '
        'Form合計残高試算表
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(712, 586)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CrystalReportViewer合計残高試算表})
        Me.Name = "Form合計残高試算表"
        Me.Text = "合計残高試算表"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
