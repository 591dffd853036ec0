Namespace siwake
Partial Public Class Form損益計算書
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

    Friend WithEvents CrystalReportViewer損益計算書 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CrystalReportViewer損益計算書 = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.SuspendLayout()
        '
        'CrystalReportViewer損益計算書
        '
        Me.CrystalReportViewer損益計算書.ActiveViewIndex = -1
        Me.CrystalReportViewer損益計算書.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CrystalReportViewer損益計算書.Name = "CrystalReportViewer損益計算書"
        Me.CrystalReportViewer損益計算書.ReportSource = Nothing
        Me.CrystalReportViewer損益計算書.Size = New System.Drawing.Size(656, 586)
        Me.CrystalReportViewer損益計算書.TabIndex = 0
        '
        'Form損益計算書
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(656, 586)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CrystalReportViewer損益計算書})
        Me.Name = "Form損益計算書"
        Me.Text = "損益計算書"
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
End Namespace
