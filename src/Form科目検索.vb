' A lookup dialog for the account table 勘定科目表. The user can search it by name, by ID and sub-ID,
' or by category; each search runs a parameterized LIKE query on Kconn, shows the result in the
' grid and copies its first row into the display fields. Clicking a grid row copies that row into
' the display fields instead. Confirm writes the displayed ID, sub-ID and name into row
' sForm仕訳.sidx of the journal form, and cancel writes blanks there. Kconn is opened in the
' constructor, used by every search and closed when the form closes.
Imports System.Data.SqlClient
Namespace siwake
Public Class Form科目検索
    Inherits System.Windows.Forms.Form

    Private Kadpt_w As SqlDataAdapter
    Private Kds As New DataSet

    ''' <summary>
    ''' Row count of the most recent search result; it decides whether the display fields are
    ''' filled.
    ''' </summary>
    Private ct As Long
    Private wstr As String, wstr1 As String, wstr2 As String
    Private fld1 As String, fld2 As String
    Private no As Integer
    Private aclass As Class科目検索

    Private w科目ID As String
    Private w補助科目ID As String
    Private w科目区分 As String
    Private w科目名 As String
    Private wRecordID As String

    Private wds As DataSet

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' When KAopen returns 0, the grid starts with the preloaded 勘定科目表 table from jdskamoku;
        ' otherwise it starts empty until a search runs.
        If KAopen() = 0 Then
            DataGrid科目検索.DataSource = jdskamoku.Tables("勘定科目表")
        Else
            DataGrid科目検索.DataSource = Nothing
        End If

        ' Every search button uses this open connection, so it must be open before any search
        ' runs.
        Kconn = New SqlClient.SqlConnection
        Kconn.ConnectionString = wConnectionString
        Kconn.Open()

    End Sub

    ''' <summary>
    ''' Returns w科目名. Confirm sets it to the displayed name, cancel sets it to an empty string, and
    ''' a name search sets it to the typed text.
    ''' </summary>
    Public ReadOnly Property get科目名() As String
        Get
            get科目名 = w科目名
        End Get
    End Property

    Private Sub Command勘定科目一覧_Click()

    End Sub

    'キャンセル Cancel

    Private Sub Buttonキャンセル_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Buttonキャンセル.Click
        ' Cancelling writes empty strings into the caller's row, so kID, kpID and kname at sidx
        ' end up blank rather than unchanged.
        w科目ID = ""
        w補助科目ID = ""
        w科目名 = ""

        sForm仕訳.Enabled = True

        Dim idx As Integer
        idx = sForm仕訳.sidx
        sForm仕訳.kID(idx).Text = w科目ID
        sForm仕訳.kpID(idx).Text = w補助科目ID
        sForm仕訳.kname(idx).Text = w科目名

        Close()

    End Sub

    '科目名検索 search title name
    Private Sub Button科目名検索_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button科目名検索.Click

        w科目名 = 科目名.Text
        ' Whitespace-only input counts as empty and does not start a query.
        If Trim(w科目名) = "" Then
            MsgBox("検索文字を入れてください")
        Else
            ' Only the fixed column name is joined into the SQL. The typed text goes through
            ' @wstr1 and the server wraps it in %, so typing 現金 matches every name that contains
            ' it.
            fld1 = "科目名"
            wstr1 = w科目名


            '検索文字列の定義 search character string
            wstr = "SELECT * FROM 勘定科目表 WHERE " & fld1 & " LIKE '%' + @wstr1 + '%'"
            Dim no As Integer
            Dim adpt_w As New SqlDataAdapter
            Dim ds_w As New DataSet

            adpt_w.SelectCommand = New SqlCommand(wstr, Kconn)   '接続先の設定 connection to DB
            adpt_w.SelectCommand.Parameters.Add("@wstr1", SqlDbType.NVarChar).Value = wstr1
            adpt_w.Fill(ds_w, "Kdsname")
            ct = ds_w.Tables("Kdsname").Rows.Count
            ' With zero rows the grid and display fields keep their earlier content; the ID search
            ' clears them instead.
            If ct > 0 Then

                DataGrid科目検索.DataSource = ds_w.Tables("Kdsname")
                no = 0
                ' Item(row, col) reads from the bound table in this column order: 0 is the ID, 1
                ' the sub-ID, 2 the category, 3 the name, 5 a flag compared with "1", and 6 a
                ' content field that may be null.
                w科目ID = DataGrid科目検索.Item(0, 0)
                w補助科目ID = DataGrid科目検索.Item(0, 1)
                科目ID表示.Text = DataGrid科目検索.Item(0, 0)
                補助科目ID表示.Text = DataGrid科目検索.Item(0, 1)
                科目名表示.Text = DataGrid科目検索.Item(0, 3)
                科目区分表示.Text = DataGrid科目検索.Item(0, 2)
                If DataGrid科目検索.Item(0, 5) = "1" Then
                    CheckBoxRecordID表示.Checked = True
                Else
                    CheckBoxRecordID表示.Checked = False
                End If
                ' The DBNull check is needed because VB throws an InvalidCastException when it
                ' converts DBNull to String.
                If DataGrid科目検索.Item(0, 6) Is DBNull.Value Then
                    科目内容表示.Text = ""
                Else
                    科目内容表示.Text = DataGrid科目検索.Item(0, 6)
                End If
            End If
        End If
    End Sub

    '科目番号検索 search the number
    Private Sub Button科目番号検索_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button科目番号検索.Click
        w科目ID = 科目ID.Text
        w補助科目ID = 補助科目ID.Text

        ' The search runs if either field is filled. For example, a blank ID with sub-ID 01 gives
        ' LIKE '%%' on 科目ID, which matches every ID, so only the sub-ID filters the rows.
        If Trim(w科目ID) = "" And Trim(w補助科目ID) = "" Then
            MsgBox("検索文字を入れてください")
        Else
            fld1 = "科目ID"
            wstr1 = Trim(w科目ID)
            fld2 = "補助科目ID"
            wstr2 = Trim(w補助科目ID)

            Dim no As Integer

            '検索文字列の定義 search character string
            If wstr2 = "" Then
                ' When the sub-ID is blank, the query filters on 科目ID only; @wstr2 is still added
                ' below but the SQL does not use it.
                wstr = "SELECT * FROM 勘定科目表 WHERE " _
                    & fld1 & " LIKE '%' + @wstr1 + '%'"
            Else
                wstr = "SELECT * FROM 勘定科目表 WHERE " _
                    & fld1 & " LIKE '%' + @wstr1 + '%' AND " _
                    & fld2 & " LIKE '%' + @wstr2 + '%'"
            End If

            Dim adpt_w As New SqlDataAdapter
            Dim ds_w As New DataSet

            adpt_w.SelectCommand = New SqlCommand(wstr, Kconn)   '接続先の設定 connection to DB
            adpt_w.SelectCommand.Parameters.Add("@wstr1", SqlDbType.NVarChar).Value = wstr1
            adpt_w.SelectCommand.Parameters.Add("@wstr2", SqlDbType.NVarChar).Value = wstr2
            adpt_w.Fill(ds_w, "KdsID")
            ct = ds_w.Tables("KdsID").Rows.Count

            ' An empty result clears the grid and every display field, so a later confirm stops at
            ' the blank-name check.
            If ct = 0 Then
                DataGrid科目検索.DataSource = Nothing
                科目ID表示.Text = ""
                補助科目ID表示.Text = ""
                科目名表示.Text = ""
                科目区分表示.Text = ""
                CheckBoxRecordID表示.Checked = False
                科目内容表示.Text = ""
            Else
                DataGrid科目検索.DataSource = ds_w.Tables("KdsID")

                no = 0
                w科目ID = DataGrid科目検索.Item(0, 0)
                w補助科目ID = DataGrid科目検索.Item(0, 1)
                科目ID表示.Text = DataGrid科目検索.Item(0, 0)
                補助科目ID表示.Text = DataGrid科目検索.Item(0, 1)
                科目名表示.Text = DataGrid科目検索.Item(0, 3)
                科目区分表示.Text = DataGrid科目検索.Item(0, 2)

                If DataGrid科目検索.Item(0, 5) = "1" Then
                    CheckBoxRecordID表示.Checked = True
                Else
                    CheckBoxRecordID表示.Checked = False
                End If
                If DataGrid科目検索.Item(0, 6) Is DBNull.Value Then
                    科目内容表示.Text = ""
                Else
                    科目内容表示.Text = DataGrid科目検索.Item(0, 6)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps w科目ID in step with the text box, but the search reads 科目ID.Text again itself.
    ''' </summary>
    Private Sub 科目ID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles 科目ID.TextChanged
        Try
            w科目ID = 科目ID.Text
        Catch ex As Exception
            科目ID.Text = ""
        End Try

    End Sub

    Private Sub 補助科目ID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles 補助科目ID.TextChanged
        Try
            w補助科目ID = 補助科目ID.Text
        Catch ex As Exception
            補助科目ID.Text = ""
        End Try

    End Sub

    Private Sub DataGrid科目検索_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid科目検索.Click
        Dim currt As Integer

        ' CurrentRowIndex is -1 when the grid has no current row.
        currt = DataGrid科目検索.CurrentRowIndex
        ' Nothing is shown when the grid has no current row or no rows; Mono reports row 0 for an
        ' empty grid.
        If currt < 0 OrElse S一覧件数(DataGrid科目検索) = 0 Then Exit Sub
        ' The current row index picks out the clicked record, using the same column layout as the
        ' search results.
        w科目ID = DataGrid科目検索.Item(currt, 0)
        w補助科目ID = DataGrid科目検索.Item(currt, 1)
        科目ID表示.Text = DataGrid科目検索.Item(currt, 0)
        補助科目ID表示.Text = DataGrid科目検索.Item(currt, 1)
        科目名表示.Text = DataGrid科目検索.Item(currt, 3)
        科目区分表示.Text = DataGrid科目検索.Item(currt, 2)
        If DataGrid科目検索.Item(currt, 5) = "1" Then
            CheckBoxRecordID表示.Checked = True
        Else
            CheckBoxRecordID表示.Checked = False
        End If
        If DataGrid科目検索.Item(currt, 6) Is DBNull.Value Then
            科目内容表示.Text = ""
        Else
            科目内容表示.Text = DataGrid科目検索.Item(currt, 6)
        End If
    End Sub

    Private Sub DataGrid科目検索_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid科目検索.Enter
        ' A cleared list is left as the focus leaves, so it is mended as the focus enters.
        S空一覧(DataGrid科目検索)
    End Sub

    Private Sub Button科目区分検索_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button科目区分検索.Click
        w科目区分 = 科目区分.Text
        If Trim(w科目区分) = "" Then
            MsgBox("検索文字を入れてください")
        Else
            fld1 = "科目区分"
            wstr1 = w科目区分

            '検索文字列の定義 search character string
            wstr = "SELECT * FROM 勘定科目表 WHERE " _
                & fld1 & " LIKE '%' + @wstr1 + '%'"
            Dim no As Integer
            Dim adpt_w As New SqlDataAdapter
            Dim ds_w As New DataSet

            adpt_w.SelectCommand = New SqlCommand(wstr, Kconn)   '接続先の設定 connection to DB
            adpt_w.SelectCommand.Parameters.Add("@wstr1", SqlDbType.NVarChar).Value = wstr1
            adpt_w.Fill(ds_w, "Kdskbn")
            ct = ds_w.Tables("Kdskbn").Rows.Count

            ' The grid is bound even when the result is empty, so the list clears but the display
            ' fields keep the last selection.
            DataGrid科目検索.DataSource = ds_w.Tables("Kdskbn")
            If ct > 0 Then
                no = 0
                w科目ID = DataGrid科目検索.Item(0, 0)
                w補助科目ID = DataGrid科目検索.Item(0, 1)
                科目ID表示.Text = DataGrid科目検索.Item(0, 0)
                補助科目ID表示.Text = DataGrid科目検索.Item(0, 1)
                科目名表示.Text = DataGrid科目検索.Item(0, 3)
                科目区分表示.Text = DataGrid科目検索.Item(0, 2)

                If DataGrid科目検索.Item(0, 5) = "1" Then
                    CheckBoxRecordID表示.Checked = True
                Else
                    CheckBoxRecordID表示.Checked = False
                End If
                If DataGrid科目検索.Item(0, 6) Is DBNull.Value Then
                    科目内容表示.Text = ""
                Else
                    科目内容表示.Text = DataGrid科目検索.Item(0, 6)
                End If
            End If

        End If

    End Sub

    '勘定科目の確定 pass the selected account back
    Private Sub Button確定_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button確定.Click
        ' Confirm reads the display fields, not the search inputs, so it passes back whatever the
        ' last search or row click showed.
        w科目ID = 科目ID表示.Text
        w補助科目ID = 補助科目ID表示.Text
        w科目名 = 科目名表示.Text

        ' A blank name means nothing has been selected. Nothing is written back, and the dialog
        ' stays open.
        If Trim(w科目名) = "" Then
            MsgBox("科目名が検索されていません")
            Exit Sub
        End If

        ' The journal form is re-enabled before its row is filled and this dialog closes.
        sForm仕訳.Enabled = True
        Dim idx As Integer
        idx = sForm仕訳.sidx
        sForm仕訳.kID(idx).Text = w科目ID
        sForm仕訳.kpID(idx).Text = w補助科目ID
        sForm仕訳.kname(idx).Text = w科目名

        Me.Close()

    End Sub

    Private Sub Button変更_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button変更.Click
        ' Each click opens a new, modeless account-table form, and this dialog stays usable while
        ' it is open.
        Dim formK科目表 As New Form勘定科目表

        formK科目表.Show()
    End Sub

#Region "close event : 科目検索"
    Private Sub Form科目検索_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Once the form closes, Kconn is closed and set to Nothing, so searches can only run again
        ' in a newly constructed instance.
        Kconn.Close()   'close DB
        Kconn = Nothing
    End Sub
#End Region

End Class
End Namespace
