Namespace siwake
Partial Public Class Form総勘定元帳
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

    Friend WithEvents CrystalReportViewer総勘定元帳 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CrystalReportViewer総勘定元帳 = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.SuspendLayout()
        '
        'CrystalReportViewer総勘定元帳
        '
        Me.CrystalReportViewer総勘定元帳.ActiveViewIndex = -1
        Me.CrystalReportViewer総勘定元帳.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CrystalReportViewer総勘定元帳.DockPadding.All = 1
        Me.CrystalReportViewer総勘定元帳.Location = New System.Drawing.Point(1, 1)
        Me.CrystalReportViewer総勘定元帳.Name = "CrystalReportViewer総勘定元帳"
        Me.CrystalReportViewer総勘定元帳.ReportSource = ""
        Me.CrystalReportViewer総勘定元帳.Size = New System.Drawing.Size(646, 456)
        Me.CrystalReportViewer総勘定元帳.TabIndex = 0
        '
        'CrystalReportViewer1
        '
        Me.CrystalReportViewer1.ActiveViewIndex = -1
        Me.CrystalReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrystalReportViewer1.DockPadding.All = 1
        Me.CrystalReportViewer1.Name = "CrystalReportViewer1"
        Me.CrystalReportViewer1.ReportSource = Nothing
        Me.CrystalReportViewer1.TabIndex = 0
        '
        'Form総勘定元帳
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(648, 458)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CrystalReportViewer総勘定元帳})
        Me.DockPadding.All = 1
        Me.Name = "Form総勘定元帳"
        Me.Text = "総勘定元帳"
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
End Namespace
