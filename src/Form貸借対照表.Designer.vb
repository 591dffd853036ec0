Namespace siwake
Partial Public Class Form貸借対照表
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード "

    'フォームでコンポーネントクリーンアップが使用されるため、Dispose をオーバーライドします。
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

    Friend WithEvents CrystalReportViewer貸借対照表 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CrystalReportViewer貸借対照表 = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.SuspendLayout()
        '
        'CrystalReportViewer貸借対照表
        '
        Me.CrystalReportViewer貸借対照表.ActiveViewIndex = -1
        Me.CrystalReportViewer貸借対照表.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CrystalReportViewer貸借対照表.Name = "CrystalReportViewer貸借対照表"
        Me.CrystalReportViewer貸借対照表.ReportSource = Nothing
        Me.CrystalReportViewer貸借対照表.Size = New System.Drawing.Size(456, 442)
        Me.CrystalReportViewer貸借対照表.TabIndex = 0
        '
        'Form貸借対照表
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(456, 442)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CrystalReportViewer貸借対照表})
        Me.Name = "Form貸借対照表"
        Me.Text = "貸借対照表"
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
End Namespace
