' Lets the user pick a fiscal year, a start month and an end month, turns those picks into the
' shared period values datestart, nextdatestart, dateend and strterm, and shows the ledger and
' trial-balance tables in two grids. The constructor fills the three list boxes from T年度表 and T月別表
' and preselects the entries that match the current period. Each list handler rebuilds the period
' from all three lists. It then calls Module仕訳.SactSou and, only when that returns 0, SactGoukei,
' and binds tables from sdsprint and sdsprintZ or clears the grids.
Imports siwake.ModulePUBLIC

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Namespace siwake
Public Class Form仕訳整理

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Dim i As Integer

        ' Copies column 0 of T年度表 until an empty cell or past row T年度表row and selects the entry
        ' equal to stryear. Selecting fires ListBox年度_SelectedIndexChanged, which does nothing
        ' while that year equals Year(datestart).
        i = 0
        Do
            If T年度表(i, 0) = "" Then Exit Do
            Me.ListBox年度.Items.Add(T年度表(i, 0))
            If Me.ListBox年度.Items.Item(i).ToString = stryear Then
                Me.ListBox年度.SelectedIndex = i
            End If
            i = i + 1
            If (i > T年度表row) Then Exit Do
        Loop

        ' The start list takes at most the first 12 rows of T月別表 column 1. Each item must parse as
        ' a whole number, because it is compared with Month(datestart) and no error is caught
        ' here.
        i = 0
        Do
            If T月別表(i, 1) = "" Then Exit Do
            Me.ListBox月から.Items.Add(T月別表(i, 1))
            If CInt(Trim(Me.ListBox月から.Items.Item(i).ToString())) = Month(datestart) Then
                Me.ListBox月から.SelectedIndex = i
            End If
            i = i + 1
            If (i > 11) Then Exit Do
        Loop

        ' The end list takes rows up to T月別表row, so it can run past 12 into the following year,
        ' and only its last two characters are read as the month. Indexes below 12 match when
        ' dateend is in datestart's year, and indexes from 12 on match when dateend is in the next
        ' year.
        i = 0
        Do
            If T月別表(i, 1) = "" Then Exit Do
            Me.ListBox月まで.Items.Add(T月別表(i, 1))
            If i < 12 And Year(dateend) = Year(datestart) And CInt(Strings.Right(Trim(Me.ListBox月まで.Items.Item(i).ToString()), 2)) = Month(dateend) Then
                Me.ListBox月まで.SelectedIndex = i
            ElseIf i >= 12 And Year(dateend) = Year(datestart) + 1 And CInt(Strings.Right(Trim(Me.ListBox月まで.Items.Item(i).ToString()), 2)) = Month(dateend) Then
                Me.ListBox月まで.SelectedIndex = i
            End If
            i = i + 1
            If (i > T月別表row) Then Exit Do
        Loop
        ' The trial balance is queried only after the ledger query returns 0. Any other result
        ' leaves the grids unbound, and the ledger view is ordered by 仕訳ID.
        If Module仕訳.SactSou() = 0 Then
            Dim dv As New DataView(sdsprint.Tables("総勘定元帳"))
            dv.Sort = "仕訳ID"
            Me.DataGrid総勘定元帳.DataSource = dv
            If Module仕訳.SactGoukei() = 0 Then
                Dim dvZ As New DataView(sdsprintZ.Tables("合計残高試算表"))
                Me.DataGrid合計残高試算表.DataSource = dvZ
            Else
                Me.DataGrid合計残高試算表.DataSource = Nothing
            End If
        Else
            Me.DataGrid総勘定元帳.DataSource = Nothing
            Me.DataGrid合計残高試算表.DataSource = Nothing
        End If
    End Sub

    Private Sub ButtonCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCLOSE.Click
        ' Re-enables the menu form before this form closes.
        sFormMENUE.Enabled = True
        Me.Close()
    End Sub

    Private Sub Button合計試算表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button合計試算表.Click
        ' Each click opens a new modeless report form, and earlier ones stay open.
        Dim afrm As New Form合計残高試算表
        afrm.Show()
    End Sub

    Private Sub ListBox年度_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox年度.SelectedIndexChanged
        If Me.ListBox年度.SelectedIndex >= 0 And Me.ListBox年度.SelectedIndex < Me.ListBox年度.Items.Count Then
            Dim intYear As Integer = CInt(Trim(Me.ListBox年度.Items.Item(Me.ListBox年度.SelectedIndex).ToString()))
            ' Skipping the work when the year equals datestart's year also keeps the constructor's
            ' preselection from starting a query.
            If intYear <> Year(datestart) Then
                Dim iAddYear As Integer
                Dim iMonth1 As Integer
                Dim iMonth2 As Integer
                Dim iNextMonth As Integer
                Try
                    ' stryear is set before anything else in the Try, so it keeps the new year
                    ' even if a later date conversion throws.
                    stryear = Format(intYear, "0000")
                    If Me.ListBox月から.SelectedIndex >= 0 And Me.ListBox月から.SelectedIndex < Me.ListBox月から.Items.Count Then
                        iMonth1 = CInt(Trim(Me.ListBox月から.Items.Item(Me.ListBox月から.SelectedIndex).ToString()))
                    Else
                        iMonth1 = 1
                    End If
                    If Me.ListBox月まで.SelectedIndex >= 0 And Me.ListBox月まで.SelectedIndex < Me.ListBox月まで.Items.Count Then
                        ' The end month comes from the list index plus one, not from the item
                        ' text, so index 13 gives 14.
                        iMonth2 = Me.ListBox月まで.SelectedIndex + 1
                    Else
                        iMonth2 = 12
                    End If
                    ' Finds the first day after the period. Index 13 gives 14, which becomes
                    ' iAddYear 1 and iNextMonth 3, so dateend is the last day of February next
                    ' year. Index 11 gives 12, which becomes one year on and month 1, so dateend
                    ' is 31 December of the chosen year.
                    If iMonth2 < 12 Then
                        iAddYear = 0
                        iNextMonth = iMonth2 + 1
                    Else
                        iAddYear = iMonth2 \ 12
                        If iMonth2 Mod 12 = 0 Then
                            iNextMonth = 1
                        Else
                            iMonth2 = iMonth2 Mod 12
                            iNextMonth = iMonth2 + 1
                        End If
                    End If
                    datestart = CDate(stryear & "/" & iMonth1.ToString() & "/01")
                    nextdatestart = CDate(Format(intYear + iAddYear, "0000") & "/" & iNextMonth.ToString & "/01")
                    ' Stepping back one day from the next period's first day gives the right month
                    ' length, including leap years.
                    dateend = nextdatestart.AddDays(-1)
                    strterm = Module仕訳.getterm(datestart, dateend)
                    Me.期名.Text = strterm
                Catch ex As Exception
                End Try
                ' Exceptions above are swallowed, so the grids are refreshed with whichever period
                ' values were set before the failure.
                If Module仕訳.SactSou() = 0 Then
                    Dim dv As New DataView(sdsprint.Tables("総勘定元帳"))
                    dv.Sort = "仕訳ID"
                    Me.DataGrid総勘定元帳.DataSource = dv
                    If Module仕訳.SactGoukei() = 0 Then
                        Dim dvZ As New DataView(sdsprintZ.Tables("合計残高試算表"))
                        Me.DataGrid合計残高試算表.DataSource = dvZ
                    Else
                        Me.DataGrid合計残高試算表.DataSource = Nothing
                    End If
                Else
                    Me.DataGrid総勘定元帳.DataSource = Nothing
                    Me.DataGrid合計残高試算表.DataSource = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub Button総勘定元帳_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button総勘定元帳.Click
        Dim afrm As New Form総勘定元帳
        afrm.Show()
    End Sub

    Private Sub ListBox月から_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox月から.SelectedValueChanged
        Dim iMonth1 As Integer
        Dim iMonth2 As Integer
        Dim iAddYear As Integer

        If Me.ListBox月から.SelectedIndex >= 0 And Me.ListBox月から.SelectedIndex < Me.ListBox月から.Items.Count Then
            iMonth1 = CInt(Trim(Me.ListBox月から.Items.Item(Me.ListBox月から.SelectedIndex).ToString()))
        Else
            iMonth1 = 1
        End If
        ' Only a change of start month does any work, and the year is taken from stryear rather
        ' than from the year list.
        If iMonth1 <> Month(datestart) Then
            Try
                datestart = CDate(stryear & "/" & iMonth1.ToString() & "/01")
                Dim intYear As Integer = CInt(stryear)
                If Me.ListBox月まで.SelectedIndex >= 0 And Me.ListBox月まで.SelectedIndex < Me.ListBox月まで.Items.Count Then
                    iMonth2 = Me.ListBox月まで.SelectedIndex + 1
                Else
                    iMonth2 = 12
                End If
                If iMonth2 < 12 Then
                    iAddYear = 0
                    ' iMonth1 is reused here as the month after the end month, since datestart has
                    ' already been built from its earlier value.
                    iMonth1 = iMonth2 + 1
                Else
                    iAddYear = iMonth2 \ 12
                    If iMonth2 Mod 12 = 0 Then
                        iMonth1 = 1
                    Else
                        iMonth2 = iMonth2 Mod 12
                        iMonth1 = iMonth2 + 1
                    End If
                End If
                nextdatestart = CDate(Format(intYear + iAddYear, "0000") & "/" & iMonth1.ToString & "/01")
                dateend = nextdatestart.AddDays(-1)
                strterm = Module仕訳.getterm(datestart, dateend)
                Me.期名.Text = strterm
            Catch ex As Exception
            End Try
            ' As in the other handlers, this refresh runs even when building the period threw.
            If Module仕訳.SactSou() = 0 Then
                Dim dv As New DataView(sdsprint.Tables("総勘定元帳"))
                dv.Sort = "仕訳ID"
                Me.DataGrid総勘定元帳.DataSource = dv
                If Module仕訳.SactGoukei() = 0 Then
                    Dim dvZ As New DataView(sdsprintZ.Tables("合計残高試算表"))
                    Me.DataGrid合計残高試算表.DataSource = dvZ
                Else
                    Me.DataGrid合計残高試算表.DataSource = Nothing
                End If
            Else
                Me.DataGrid総勘定元帳.DataSource = Nothing
                Me.DataGrid合計残高試算表.DataSource = Nothing
            End If
        End If
    End Sub

    Private Sub ListBox月まで_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox月まで.SelectedIndexChanged
        Dim iMonth2 As Integer
        Dim iMonth1 As Integer
        Dim iAddYear As Integer
        If Me.ListBox月まで.SelectedIndex >= 0 And Me.ListBox月まで.SelectedIndex < Me.ListBox月まで.Items.Count Then
            iMonth2 = Me.ListBox月まで.SelectedIndex + 1
        Else
            iMonth2 = 12
        End If
        ' A pick is skipped only when it names the month of dateend in datestart's year. For end
        ' indexes 12 and up, iMonth2 is over 12, so those picks always recompute.
        If iMonth2 <> Month(dateend) Or Year(dateend) <> Year(datestart) Then
            Try
                If Me.ListBox月から.SelectedIndex >= 0 And Me.ListBox月から.SelectedIndex < Me.ListBox月から.Items.Count Then
                    iMonth1 = CInt(Trim(Me.ListBox月から.Items.Item(Me.ListBox月から.SelectedIndex).ToString()))
                Else
                    iMonth1 = 1
                End If
                ' datestart is rebuilt from the start list on every end-month change, so both
                ' lists always agree with the period.
                datestart = CDate(stryear & "/" & iMonth1.ToString() & "/01")
                Dim intYear As Integer = CInt(stryear)
                ' When the start month is after the end month, dateend becomes the day before
                ' datestart and the period is empty. For example, start 4 with end index 1 gives a
                ' 1 April start and a 31 March end. While start items stay at 12 or below,
                ' next-year end picks never reach this branch.
                If iMonth1 > iMonth2 Then
                    nextdatestart = datestart
                    dateend = nextdatestart.AddDays(-1)
                    strterm = Module仕訳.getterm(datestart, dateend)
                    Me.期名.Text = strterm
                Else
                    If iMonth2 < 12 Then
                        iAddYear = 0
                        iMonth1 = iMonth2 + 1
                    Else
                        ' Integer division: 12 to 23 add one year, 24 and 25 add two. Month 24 gives
                        ' 1 January two years on, so dateend is 31 December of the next year.
                        iAddYear = iMonth2 \ 12
                        If iMonth2 Mod 12 = 0 Then
                            iMonth1 = 1
                        Else
                            iMonth2 = iMonth2 Mod 12
                            iMonth1 = iMonth2 + 1
                        End If
                    End If
                    nextdatestart = CDate(Format(intYear + iAddYear, "0000") & "/" & iMonth1.ToString & "/01")
                    dateend = nextdatestart.AddDays(-1)
                    strterm = Module仕訳.getterm(datestart, dateend)
                    Me.期名.Text = strterm
                End If
            Catch ex As Exception
            End Try
            ' Refreshes with the new end month. A failed conversion leaves the earlier dateend in
            ' place.
            If Module仕訳.SactSou() = 0 Then
                Dim dv As New DataView(sdsprint.Tables("総勘定元帳"))
                dv.Sort = "仕訳ID"
                Me.DataGrid総勘定元帳.DataSource = dv
                If Module仕訳.SactGoukei() = 0 Then
                    Dim dvZ As New DataView(sdsprintZ.Tables("合計残高試算表"))
                    Me.DataGrid合計残高試算表.DataSource = dvZ
                Else
                    Me.DataGrid合計残高試算表.DataSource = Nothing
                End If
            Else
                Me.DataGrid総勘定元帳.DataSource = Nothing
                Me.DataGrid合計残高試算表.DataSource = Nothing
            End If
        End If
    End Sub
End Class
End Namespace
