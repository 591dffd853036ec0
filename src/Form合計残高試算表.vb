' Shows a report in a viewer on this form. The constructor fills the report's date formula fields
' from datestart and dateend, binds the report to a table in sdsprintZ, and gives it to the
' viewer. Closing the form disposes the report.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace siwake
Public Class Form合計残高試算表
    ''' <summary>
    ''' Each form instance creates its own report object, which the FormClosed handler releases.
    ''' </summary>
    Dim crhyo As New CrystalReport合計残高試算表
    Dim crFFdefs As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinitions
    Dim crFFdef As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
    Dim formulaname As String
    Dim formulaloop As Integer

    Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        crFFdefs = crhyo.DataDefinition.FormulaFields
        ' Only formula fields named datestart or dateend are changed; any other formula keeps the
        ' text defined in the report.
        For formulaloop = 0 To crFFdefs.Count - 1
            crFFdef = crFFdefs.Item(formulaloop)
            formulaname = crFFdef.Name

            Select Case formulaname
                Case "datestart"
                    Dim strdatestart As String
                    strdatestart = Format(datestart, "yyyy/MM/dd")
                    ' The single quotes make the formula return the yyyy/MM/dd text as a string
                    ' literal rather than evaluate it as an expression.
                    crFFdef.Text = "'" & strdatestart & "'"
                Case "dateend"
                    Dim strdateend As String
                    strdateend = Format(dateend, "yyyy/MM/dd")
                    crFFdef.Text = "'" & strdateend & "'"
            End Select
        Next

        ' The table named here must exist in sdsprintZ when the form is constructed.
        crhyo.SetDataSource(sdsprintZ.Tables("合計残高試算表"))
        Me.CrystalReportViewer合計残高試算表.ReportSource = crhyo
    End Sub

    ' The report document goes with the form; each opening builds a new one.
    Private Sub Form合計残高試算表_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        crhyo.Dispose()
    End Sub

    Private Sub CrystalReportViewer合計試算表_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub CrystalReportViewer合計残高試算表_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CrystalReportViewer合計残高試算表.Load

    End Sub

End Class
End Namespace
