Option Strict Off
Option Explicit On 
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Namespace siwake
Partial Public Class Form総勘定元帳

    Public Sub New()
        MyBase.New()

        'このコードは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します
        Dim crhyo As Object = New CrystalReport総勘定元帳()
        CrystalReportViewer総勘定元帳.ReportSource = crhyo
        ' Late-bound through Object under Option Strict Off; the method is resolved only at run
        ' time.
        crhyo.setdatasource(sdsprint.Tables("総勘定元帳"))

    End Sub

    ' The report document goes with the form; each opening builds a new one.
    Private Sub Form総勘定元帳_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        CrystalReportViewer総勘定元帳.ReportSource.Dispose()
    End Sub

End Class
End Namespace
