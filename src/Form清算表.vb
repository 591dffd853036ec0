Option Strict Off
Option Explicit On 
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Namespace siwake
Partial Public Class Form清算表

    Public Sub New()
        MyBase.New()

        'このコードは Windows フォーム デザイナで必要です。
        InitializeComponent()


        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Dim crhyo As Object = New CrystalReport清算表()
        CrystalReportViewer清算表.ReportSource = crhyo
        ' Late-bound through Object under Option Strict Off; the method is resolved only at run
        ' time.
        crhyo.setdatasource(sdsprintK.Tables("清算表"))

    End Sub

    ' The report document goes with the form; each opening builds a new one.
    Private Sub Form清算表_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        CrystalReportViewer清算表.ReportSource.Dispose()
    End Sub

End Class
End Namespace
