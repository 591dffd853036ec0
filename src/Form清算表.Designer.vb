Namespace siwake
Partial Public Class Form清算表
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード "

    'Dispose はフォームがコンポーネントの一覧をクリーンアップするために、
    'オーバーライドします。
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

    Friend WithEvents CrystalReportViewer清算表 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CrystalReportViewer清算表 = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.SuspendLayout()
        '
        'CrystalReportViewer清算表
        '
        Me.CrystalReportViewer清算表.ActiveViewIndex = -1
        Me.CrystalReportViewer清算表.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CrystalReportViewer清算表.Name = "CrystalReportViewer清算表"
        Me.CrystalReportViewer清算表.ReportSource = Nothing
        Me.CrystalReportViewer清算表.Size = New System.Drawing.Size(576, 546)
        Me.CrystalReportViewer清算表.TabIndex = 0
        '
        'Form清算表
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(576, 546)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CrystalReportViewer清算表})
        Me.Name = "Form清算表"
        Me.Text = "清算表"
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
End Namespace
