' A closing-entries form that lets the user pick a fiscal year, a start month and an end month,
' keeps the shared globals stryear, datestart, nextdatestart, dateend and strterm in step with
' those choices, and shows a settlement grid. The constructor fills the three lists from T年度表 and
' T月別表 and preselects entries that match the current globals. Each list's change handler
' recomputes the period and then calls SactSou and SactSeisan, binding the grid to the 清算表 table
' of sdsprintK on success. The buttons open the other report forms, and the close button
' re-enables sFormMENUE.
Namespace siwake
Public Class Form仕訳決算

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '年度と期間の初期表示

        Dim I As Integer

        ' Fills the year list from column 0 of T年度表 up to T年度表row, stopping at the first empty
        ' cell, and preselects the entry equal to stryear; setting SelectedIndex here raises
        ' ListBox年度_SelectedIndexChanged.
        For I = 0 To T年度表row

            If T年度表(I, 0) = "" Then Exit For

            ListBox年度.Items.Add(T年度表(I, 0))

            If ListBox年度.Items(I).ToString = stryear Then ListBox年度.SelectedIndex = I

        Next

        ' The from-month list takes only the first 12 rows of column 1 of T月別表, so its positions
        ' run from 0 to 11, and the entry whose trimmed text equals the month of datestart is
        ' preselected.
        For I = 0 To 11

            If T月別表(I, 1) = "" Then Exit For

            ListBox月から.Items.Add(T月別表(I, 1))

            If CInt(Trim(ListBox月から.Items(I).ToString)) = Month(datestart) Then ListBox月から.SelectedIndex = I

        Next

        ' The to-month list takes every row up to T月別表row, so positions 12 and above stand for
        ' months of the following year.
        For I = 0 To T月別表row

            If T月別表(I, 1) = "" Then Exit For

            ListBox月まで.Items.Add(T月別表(I, 1))

            ' Rows below 12 match only when dateend is in the same year as datestart, and rows 12
            ' and above only when dateend is one year later; the month is read from the last two
            ' characters of the trimmed text.
            If I < 12 And Year(dateend) = Year(datestart) And CInt(Microsoft.VisualBasic.Right(Trim(ListBox月まで.Items(I).ToString), 2)) = Month(dateend) Then
                ListBox月まで.SelectedIndex = I
            ElseIf I >= 12 And Year(dateend) = Year(datestart) + 1 And CInt(Microsoft.VisualBasic.Right(Trim(ListBox月まで.Items(I).ToString), 2)) = Month(dateend) Then
                ListBox月まで.SelectedIndex = I

            End If

        Next

        ' SactSeisan runs only after SactSou returns 0, and the grid is bound to a view of the 清算表
        ' table only when both return 0; otherwise the grid is cleared.
        If SactSou() = 0 Then
            If SactSeisan() = 0 Then
                Dim dv As New System.Data.DataView(sdsprintK.Tables("清算表"))
                DataGrid清算表.DataSource = dv
            Else
                DataGrid清算表.DataSource = Nothing
            End If

        Else
            DataGrid清算表.DataSource = Nothing
        End If

    End Sub

    Private Sub ButtonCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCLOSE.Click
        ' Re-enables the menu form so it can be used again once this form closes.
        sFormMENUE.Enabled = True
        Me.Close()
    End Sub

    Private Sub Button損益計算書_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button損益計算書.Click
        ' Each click opens a new modeless instance, so several copies can be open at once.
        Dim f As New siwake.Form損益計算書()
        f.Show()

    End Sub

    Private Sub Button貸借対照表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button貸借対照表.Click
        Dim f As New siwake.Form貸借対照表()
        f.Show()

    End Sub

    Private Sub Button清算表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button清算表.Click
        Dim f As New siwake.Form清算表()
        f.Show()
    End Sub

    Private Sub ListBox年度_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox年度.SelectedIndexChanged


        Dim nextm, thism, selectnextm As Integer

        ' The period is recomputed only when the chosen year differs from the year of datestart,
        ' and the current from-month and to-month positions are kept.
        If ListBox年度.SelectedIndex >= 0 And ListBox年度.SelectedIndex < ListBox年度.Items.Count Then
            Dim wky As Integer = CInt(Trim(ListBox年度.Items(ListBox年度.SelectedIndex).ToString))
            If wky <> Year(datestart) Then

                ' Any exception raised while building the dates is caught and ignored, and the
                ' grid refresh after the Try block still runs with whatever globals were already
                ' set.
                Try
                    stryear = Format(wky, "0000")

                    If ListBox月から.SelectedIndex >= 0 And ListBox月から.SelectedIndex < ListBox月から.Items.Count Then
                        thism = CInt(Trim(ListBox月から.Items(ListBox月から.SelectedIndex).ToString))
                    Else
                        thism = 1
                    End If
                    If ListBox月まで.SelectedIndex >= 0 And ListBox月まで.SelectedIndex < ListBox月まで.Items.Count Then
                        ' selectnextm is the to-list position plus one, counted from the first
                        ' row, so it can exceed 12; with no selection it falls back to 12, meaning
                        ' December.
                        selectnextm = ListBox月まで.SelectedIndex + 1
                    Else
                        selectnextm = 12
                    End If
                    Dim add年 As Integer
                    ' Example: position 2 gives selectnextm 3, so nextm is 4 and add年 is 0, and
                    ' the period ends March 31 of the same year; position 14 gives 15, so add年 is
                    ' 1 and nextm is 4, and the period ends March 31 of the next year.
                    If selectnextm < 12 Then
                        add年 = 0
                        nextm = selectnextm + 1
                    ElseIf selectnextm Mod 12 = 0 Then
                        add年 = selectnextm \ 12
                        nextm = 1
                    Else
                        add年 = selectnextm \ 12
                        selectnextm = selectnextm Mod 12
                        nextm = selectnextm + 1
                    End If

                    datestart = stryear & "/" & thism.ToString & "/01"
                    nextdatestart = Format(wky + add年, "0000") & "/" & nextm.ToString & "/01"
                    ' dateend is the day before nextdatestart, so it is the last day of the
                    ' to-month, leap years included.
                    dateend = nextdatestart.AddDays(-1)

                    strterm = getterm(datestart, dateend)
                    期名.Text = strterm

                Catch ex As System.Exception
                End Try

                '清算表印刷用SQL文作成
                If SactSou() = 0 Then

                    If SactSeisan() = 0 Then
                        Dim dv As New System.Data.DataView(sdsprintK.Tables("清算表"))
                        DataGrid清算表.DataSource = dv
                    Else
                        DataGrid清算表.DataSource = Nothing
                    End If
                Else
                    DataGrid清算表.DataSource = Nothing
                End If

            End If
        End If
    End Sub

    Private Sub ListBox月から_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox月から.SelectedIndexChanged

        Dim nextm, thisy, thism, selectnextm As Integer


        If ListBox月から.SelectedIndex >= 0 And ListBox月から.SelectedIndex < ListBox月から.Items.Count Then
            thism = CInt(Trim(ListBox月から.Items(ListBox月から.SelectedIndex).ToString))
        Else
            thism = 1
        End If
        thism = CInt(Trim(ListBox月から.Items(ListBox月から.SelectedIndex).ToString))
        ' Only a from-month that differs from the month of datestart triggers a recompute, and the
        ' year comes from stryear rather than from the year list.
        If thism <> Month(datestart) Then
            Try
                datestart = stryear & "/" & thism.ToString & "/01"
                thisy = CInt(stryear)
                If ListBox月まで.SelectedIndex >= 0 And ListBox月まで.SelectedIndex < ListBox月まで.Items.Count Then
                    selectnextm = ListBox月まで.SelectedIndex + 1
                Else
                    selectnextm = 12
                End If
                Dim add年 As Integer
                If selectnextm < 12 Then
                    add年 = 0
                    nextm = selectnextm + 1
                ElseIf selectnextm Mod 12 = 0 Then
                    add年 = selectnextm \ 12
                    nextm = 1
                Else
                    add年 = selectnextm \ 12
                    selectnextm = selectnextm Mod 12
                    nextm = selectnextm + 1
                End If
                ' The end year is the stryear year plus add年, worked out the same way as in the
                ' year handler.
                nextdatestart = Format(thisy + add年, "0000") & "/" & nextm.ToString & "/01"
                dateend = nextdatestart.AddDays(-1)

                strterm = getterm(datestart, dateend)
                期名.Text = strterm

            Catch ex As System.Exception
            End Try

            '清算表印刷用SQL文作成
            If SactSou() = 0 Then

                If SactSeisan() = 0 Then
                    Dim dv As New System.Data.DataView(sdsprintK.Tables("清算表"))
                    DataGrid清算表.DataSource = dv
                Else
                    DataGrid清算表.DataSource = Nothing
                End If
            Else
                DataGrid清算表.DataSource = Nothing
            End If
        End If


    End Sub

    Private Sub ListBox月まで_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox月まで.SelectedIndexChanged

        Dim nextm, thisy, thism, selectnextm As Integer

        If ListBox月から.SelectedIndex >= 0 And ListBox月から.SelectedIndex < ListBox月から.Items.Count Then
            thism = CInt(Trim(ListBox月から.Items(ListBox月から.SelectedIndex).ToString))
        Else
            thism = 1
        End If
        ' Unlike the other handlers, this one always rebuilds datestart from stryear and the
        ' from-month, and it always reaches the grid refresh.
        datestart = stryear & "/" & thism.ToString & "/01"
        thisy = CInt(stryear)
        If ListBox月まで.SelectedIndex >= 0 And ListBox月まで.SelectedIndex < ListBox月まで.Items.Count Then
            selectnextm = ListBox月まで.SelectedIndex + 1
        Else
            selectnextm = 12
        End If

        Try
            ' When the from-month number is larger than selectnextm, nextdatestart equals
            ' datestart, so dateend is the day before it. For example, from-month 4 with
            ' to-position 1 gives a start of April 1 and an end of March 31, and the GoTo then
            ' skips straight to the grid refresh.
            If thism > selectnextm Then
                nextdatestart = datestart
                dateend = nextdatestart.AddDays(-1)

                strterm = getterm(datestart, dateend)
                期名.Text = strterm
                GoTo 清算表作成
            End If

            Dim add年 As Integer
            If selectnextm < 12 Then
                add年 = 0
                nextm = selectnextm + 1
            ElseIf selectnextm Mod 12 = 0 Then
                ' The year offset is selectnextm \ 12, so selectnextm 24 gives January 1 two
                ' years on and ends on December 31 of the next year.
                add年 = selectnextm \ 12
                nextm = 1
            Else
                add年 = selectnextm \ 12
                selectnextm = selectnextm Mod 12
                nextm = selectnextm + 1
            End If
            ' Because the year is thisy plus add年, a to-position of 12 or more ends the period in
            ' the year after stryear. For example, position 12 gives an end of January 31 of the
            ' next year.
            nextdatestart = Format(thisy + add年, "0000") & "/" & nextm.ToString & "/01"
            dateend = nextdatestart.AddDays(-1)

            strterm = getterm(datestart, dateend)
            期名.Text = strterm

        Catch ex As System.Exception
        End Try
清算表作成:
        '清算表印刷用SQL文作成
        If SactSou() = 0 Then

            If SactSeisan() = 0 Then
                Dim dv As New System.Data.DataView(sdsprintK.Tables("清算表"))
                ' A fresh DataView over the 清算表 table is bound each time both calculations return
                ' 0.
                DataGrid清算表.DataSource = dv
            Else
                DataGrid清算表.DataSource = Nothing
            End If
        Else
            DataGrid清算表.DataSource = Nothing
        End If
    End Sub
End Class
End Namespace
