Imports System.Data.SqlClient

''' <summary>
''' 合計試算表 and 決算諸表 on a worked example. Slips go in through Form仕訳.SAactinsert
''' with the buffer set as the entry screen sets it; the period is the sample edition's, with today
''' pinned to 2026/12/15, so it runs from 2025/01/01 to 翌12 and 2024 is the earlier period.
''' </summary>
Public Class LedgerTests
    Implements IDisposable

    Public Sub New()
        NewBooks()
        dt = #12/15/2026#
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
    End Sub

    ' Enters one slip as 登録 does: lines are (slot, account, amount), slots 0-2 debit, 3-5 credit.
    Private Shared Sub Slip(ByVal d As Date, ByVal flag As String, ByVal ParamArray lines() As Object)
        Dim f As Form仕訳
        処理フラグ = If(flag = "3", "決算入力", "新規入力")
        Using New Dialogs
            f = New Form仕訳
        End Using
        Wrecs日付 = d
        Wrecs仕訳ID = SgetID(d, flag)
        For i As Integer = 0 To lines.Length - 1 Step 3
            Wrecs科目ID(lines(i)) = lines(i + 1) : Wrecs補助科目ID(lines(i)) = "00" : Wrecs金額(lines(i)) = lines(i + 2)
        Next
        Assert.Equal(0, f.SAactinsert(Wrecs仕訳ID, kaisyaNO, New DataSet, New SqlDataAdapter))
        f.Dispose()
    End Sub

    ' The worked example: cash 1000 / capital 1000 and supplies 200 in 2024; sales 500 and supplies
    ' 100 in 2025; depreciation 50 against equipment as a closing entry on the last day.
    Private Shared Function StartWithExample() As FormMENUE
        writini仕訳()
        Dim menu As FormMENUE
        Using New Dialogs
            menu = New FormMENUE
        End Using
        menu.Show()
        menu.initdate(dt, kaisyaNO)
        Slip(#4/1/2024#, "0", 0, "101", 1000, 3, "301", 1000)
        Slip(#5/1/2024#, "0", 0, "501", 200, 3, "101", 200)
        Slip(#4/1/2025#, "0", 0, "101", 500, 3, "401", 500)
        Slip(#5/1/2025#, "0", 0, "501", 100, 3, "101", 100)
        Slip(dateend, "3", 0, "502", 50, 3, "151", 50)
        Return menu
    End Function

    Private Shared Function Row(ByVal t As DataTable, ByVal filter As String) As DataRow
        Return t.Select(filter).Single()
    End Function

    ' The table that the report screen of type T shows in its viewer.
    Private Shared Function Shown(Of T As Form)() As DataTable
        Dim f As T = Application.OpenForms.OfType(Of T)().Single()
        Return CType(f.Controls(0).Controls.OfType(Of DataGridView)().Single().DataSource, DataTable)
    End Function

    Private Shared Function Sum(ByVal t As DataTable, ByVal column As String) As Long
        Return t.Rows.Cast(Of DataRow)().Sum(Function(r) CLng(r(column)))
    End Function

    <Fact>
    Public Sub TrialBalanceShowsLedgerTotalsAndTheirReports()
        ' Before any slip table exists the ledger cannot be built, and that is reported, not thrown.
        Assert.Equal(-1, SactunionTvu())
        Dim menu As FormMENUE = StartWithExample()
        menu.Option合計試算表.PerformClick()
        menu.Commandスタート.PerformClick()
        Dim c As Form仕訳整理 = Application.OpenForms.OfType(Of Form仕訳整理)().Single()

        Dim ledger As DataTable = CType(c.DataGrid総勘定元帳.DataSource, DataView).Table
        Assert.Equal(800L, CLng(Row(ledger, "科目ID='101' AND 備考='繰越'")("借方金額")))
        Assert.Equal(1000L, CLng(Row(ledger, "科目ID='301' AND 備考='繰越'")("貸方金額")))
        Assert.Equal(200L, CLng(Row(ledger, "科目名='前期繰越損益'")("借方金額")))
        Assert.Equal(6, ledger.Select("備考<>'繰越'").Length)
        Dim trial As DataTable = CType(c.DataGrid合計残高試算表.DataSource, DataView).Table
        Assert.Equal({1300L, 100L, 1200L, 0L}, Row(trial, "科目ID='101'").ItemArray.Skip(4).Select(Function(x) CLng(x)))
        Assert.Equal(500L, CLng(Row(trial, "科目ID='401'")("貸方残高")))

        c.Button総勘定元帳.PerformClick()
        c.Button合計試算表.PerformClick()
        Assert.Same(ledger, Shown(Of Form総勘定元帳)())
        Assert.Same(trial, Shown(Of Form合計残高試算表)())

        c.ButtonCLOSE.PerformClick()
        Assert.True(c.IsDisposed)
        Assert.True(menu.Enabled)
    End Sub

    <Fact>
    Public Sub ClosingStatementsBalanceThroughNetProfit()
        Dim menu As FormMENUE = StartWithExample()
        ' What the licensed branch of FormMENUE shows; no ID is made.
        menu.PanelYEARLY.Visible = True
        menu.Option決算諸表.Visible = True
        menu.Option決算諸表.PerformClick()
        menu.Commandスタート.PerformClick()
        Dim c As Form仕訳決算 = Application.OpenForms.OfType(Of Form仕訳決算)().Single()

        Dim sheet As DataTable = CType(c.DataGrid清算表.DataSource, DataView).Table
        Assert.Equal(50L, CLng(Row(sheet, "科目ID='502'")("決算借方金額")))
        Assert.Equal(350L, CLng(Row(sheet, "科目名='当期純（利益）'")("貸借貸方金額")))

        c.Button清算表.PerformClick()
        c.Button損益計算書.PerformClick()
        c.Button貸借対照表.PerformClick()
        Assert.Same(sheet, Shown(Of Form清算表)())
        Dim pl As DataTable = Shown(Of Form損益計算書)()
        Assert.Equal({"401:0:500", "501:100:0", "502:50:0", "910:350:0"}, pl.Rows.Cast(Of DataRow)().Select(Function(r) r("科目ID") & ":" & r("借方金額") & ":" & r("貸方金額")))
        Assert.Equal(500L, Sum(pl, "借方金額"))
        Assert.Equal(500L, Sum(pl, "貸方金額"))
        Dim bs As DataTable = Shown(Of Form貸借対照表)()
        Assert.Equal({"101:1200:0", "151:-50:0", "301:0:1000", "350:0:-200", "910:0:350"}, bs.Rows.Cast(Of DataRow)().Select(Function(r) r("科目ID") & ":" & r("借方金額") & ":" & r("貸方金額")))
        Assert.Equal(1150L, Sum(bs, "借方金額"))
        Assert.Equal(1150L, Sum(bs, "貸方金額"))

        c.ButtonCLOSE.PerformClick()
        Assert.True(menu.Enabled)
    End Sub

    <Fact>
    Public Sub CarryForwardKeepsBalanceSheetAccountsAndNetsIncomeIntoRetainedEarnings()
        ' A is carried on the debit side, L on the credit side; income over expenses gives a
        ' credit 前期繰越損益, summed over both expense accounts. (The worked example covers C and a
        ' debit 前期繰越損益.)
        Slip(#4/1/2024#, "0", 0, "101", 500, 3, "401", 500)
        Slip(#5/1/2024#, "0", 0, "501", 200, 1, "502", 100, 3, "201", 300)
        Slip(#6/1/2024#, "0", 0, "201", 100, 3, "101", 100)
        Slip(#4/1/2025#, "0", 0, "101", 10, 3, "401", 10)
        datestart = #1/1/2025# : nextdatestart = #1/1/2026#
        Assert.Equal(0, SactunionTvu())
        Assert.Equal(0, SactPreGroup())
        Assert.Equal(0, SactSou())

        Dim carried = sdsprint.Tables("総勘定元帳").Select("備考='繰越'").Select(Function(r) r("科目ID") & ":" & r("借方金額") & ":" & r("貸方金額"))
        Assert.Equal({"101:400:0", "201:0:200", "350:0:200"}, carried)
    End Sub

    <Fact>
    Public Sub ClosingEntriesGoToClosingColumnsAndALossClosesTheStatements()
        Slip(#4/1/2024#, "0", 0, "101", 1000, 3, "301", 1000)
        Slip(#4/1/2025#, "0", 0, "151", 300, 3, "101", 300)
        Slip(#5/1/2025#, "0", 0, "101", 100, 3, "401", 100)
        Slip(#6/1/2025#, "0", 0, "501", 150, 3, "101", 150)
        Slip(#12/31/2025#, "3", 0, "502", 50, 3, "151", 50)
        datestart = #1/1/2025# : nextdatestart = #1/1/2026#
        Assert.Equal(0, SactunionTvu())
        Assert.Equal(0, SactPreGroup())
        Assert.Equal(0, SactSou())
        Assert.Equal(0, SactSeisan())

        ' Equipment holds a trial debit and a closing credit; the balance sheet takes both.
        Dim equipment As DataRow = Row(sdsprintK.Tables("清算表"), "科目ID='151'")
        Assert.Equal({300L, 0L, 0L, 50L, 0L, 0L, 250L, 0L}, equipment.ItemArray.Skip(5).Select(Function(x) CLng(x)))
        Dim loss As DataRow = Row(sdsprintK.Tables("清算表"), "科目ID='910'")
        Assert.Equal("当期純（損失）", loss("科目名"))
        Dim pl As DataTable = sdsprintS.Tables("損益計算書")
        Assert.Equal(100L, CLng(Row(pl, "科目ID='910'")("貸方金額")))
        Assert.Equal(Sum(pl, "借方金額"), Sum(pl, "貸方金額"))
        Dim bs As DataTable = sdsprintT.Tables("貸借対照表")
        Assert.Equal(100L, CLng(Row(bs, "科目ID='910'")("借方金額")))
        Assert.Equal(1000L, Sum(bs, "借方金額"))
        Assert.Equal(1000L, Sum(bs, "貸方金額"))
    End Sub

    <Fact>
    Public Sub PeriodListsRecomputeFromAnEndMonthOf翌12()
        Dim menu As FormMENUE = StartWithExample()
        menu.Sinityyyymm()
        Assert.Equal(0, SactunionTvu())
        Assert.Equal(0, SactPreGroup())

        Dim c As New Form仕訳整理
        Assert.Equal("翌12", c.ListBox月まで.SelectedItem)
        c.ListBox年度.SelectedItem = "2026"
        Assert.Equal({#1/1/2026#, #1/1/2028#}, {datestart, nextdatestart})
        Dim ledger As DataTable = CType(c.DataGrid総勘定元帳.DataSource, DataView).Table
        Assert.Equal(1200L, CLng(Row(ledger, "科目ID='101' AND 備考='繰越'")("借方金額")))
        c.ListBox月から.SelectedItem = "04"
        Assert.Equal({#4/1/2026#, #1/1/2028#}, {datestart, nextdatestart})
        ' 12 of the same year, picked after 翌12, ends the period a year earlier.
        c.ListBox月まで.SelectedItem = "12"
        Assert.Equal({#4/1/2026#, #1/1/2027#}, {datestart, nextdatestart})
        Assert.Equal(1, CType(c.DataGrid合計残高試算表.DataSource, DataView).Table.Select("科目ID='502'").Length)
        c.Close()

        ' The closing screen's lists, from the menu's period again.
        menu.initdate(dt, kaisyaNO)
        Dim d As New Form仕訳決算
        d.ListBox年度.SelectedItem = "2026"
        Assert.Equal({#1/1/2026#, #1/1/2028#}, {datestart, nextdatestart})
        d.ListBox月から.SelectedItem = "04"
        Assert.Equal({#4/1/2026#, #1/1/2028#}, {datestart, nextdatestart})
        Assert.Equal(50L, CLng(Row(CType(d.DataGrid清算表.DataSource, DataView).Table, "科目ID='502'")("決算借方金額")))
        d.Close()
    End Sub
End Class
