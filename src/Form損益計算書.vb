Option Strict Off
Option Explicit On 
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Namespace siwake
Partial Public Class Form損益計算書

    ''' <summary>
    ''' Builds the report, fills the heading formulas from the period and company name, then binds
    ''' the prepared income-statement table.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        crhyo = New CrystalReport損益計算書()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Dim formulavalue As String

        ' get the Formula Fields collection from the report
        crFFdefs = crhyo.DataDefinition.FormulaFields

        ' loop through the collection
        For formulaloop = 0 To (crFFdefs.Count - 1)

            ' get a specific formula field
            crFFdef = crFFdefs(formulaloop)

            ' get the name from the Formula Fields Collection
            formulaname = crFFdef.Name

            ' Only these three formula names are overwritten; any other formula keeps the text
            ' from the report design.
            Select Case formulaname
                Case "datestart"
                    formulavalue = Format(datestart, "yyyy/MM/dd")
                    ' The single quotes make the value a string literal in the formula.
                    crFFdef.Text = "'" & formulavalue & "'"

                Case "dateend"
                    formulavalue = Format(dateend, "yyyy/MM/dd")
                    crFFdef.Text = "'" & formulavalue & "'"

                Case "kaisyaname"
                    formulavalue = Replace(Trim(kaisyaname), "'", "''")
                    crFFdef.Text = "'" & formulavalue & "'"

            End Select


        Next

        crhyo.SetDataSource(sdsprintS.Tables("損益計算書"))
        CrystalReportViewer損益計算書.ReportSource = crhyo
    End Sub

    ' The report document goes with the form; each opening builds a new one.
    Private Sub Form損益計算書_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        crhyo.Dispose()
    End Sub

    Private crhyo As CrystalReport損益計算書
    Private crFFdefs As FormulaFieldDefinitions
    Private crFFdef As FormulaFieldDefinition
    Private formulaname As String
    Private formulaloop As Integer
End Class
End Namespace
