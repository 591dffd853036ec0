' Edits the company records in the 事業情報 table and the company tables whose names end in the
' company number. The constructor opens the connection and adapters and lists the stored companies
' by 記入年月日. Selecting an entry loads that row into the shared Wkaisya buffer, opens the company's
' tables and shows the buffer in the controls. Each control's TextChanged handler writes its
' normalized text back into the buffer, and the buttons insert, update or delete from that buffer.
' After every write the whole 事業情報 table is refilled into jdskaisya, which the list, the lookups
' and the number allocation all read.
Option Strict On
Imports System.Data.SqlClient
Imports System.ComponentModel
Namespace siwake
''' <summary>
''' Most state used here is shared beyond the form: the Wkaisya buffer, kaisyaNO, kaisyaname,
''' jdskaisya, Jconn and sFormMENUE. The buffer is the one copy of the record being edited, fed by
''' the controls and read by the SQL commands.
''' </summary>
Public Class Form事業情報
    Inherits System.Windows.Forms.Form

    Dim JAadpt As SqlDataAdapter

    ''' <summary>
    ''' 社員表, 業務表 and 所属表 each get a Class事業, a typed DataSet and an adapter, and 入力用仕訳伝票 gets a
    ''' DataSet and an adapter. Refresh creates them, the Jinit calls receive them when a company is
    ''' selected, and the Closing handler disposes them.
    ''' </summary>
    Dim jtblsyain, jtblgyomu, jtblsyozoku As Class事業
    Dim jdssiwake As Dataset入力用仕訳伝票
    Dim Jdssyain As Dataset社員表
    Dim Jdsgyomu As Dataset業務表
    Dim Jdssyozoku As Dataset所属表
    Dim Jadptsiwake As SqlDataAdapter
    Dim Jadptsyain As SqlDataAdapter
    Dim Jadptgyomu As SqlDataAdapter
    Dim Jadptsyozoku As SqlDataAdapter

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' The connection must open before anything else, and only then does Refresh build new
        ' datasets and adapters. If it fails, the menu form is re-enabled and this form closes
        ' without building the list.
        If JconnOpen() = 0 Then
            Refresh()

        Else
            MsgBox("Jconn error: 「はじめに」の内容を確認し、再インストールを行ってもうまくいかない場合は、お問合せください")
            sFormMENUE.Enabled = True
            Close()
            Exit Sub
        End If
        ' The list is built from the in-memory jdskaisya table that Jadptopen must make ready, not
        ' from a fresh query.
        If Jadptopen() = 0 Then
            Dim kaisyadatalen As Integer = jdskaisya.Tables("事業情報").Rows.Count
            If kaisyadatalen > 0 Then
                Dim ii As Integer
                Dim Wi As Integer
                ' The DataView is sorted by 記入年月日 ascending, so list position ii matches dv(ii)
                ' rather than the stored row order, with the oldest entry first and the newest
                ' last.
                Dim dv As New DataView(jdskaisya.Tables("事業情報"))
                dv.Sort = "記入年月日 ASC"
                ' The default selection is the last, newest entry. The loop replaces it with the
                ' row whose NO, padded to three digits, equals kaisyaNO: NO 7 gives "007" and NO
                ' 101 gives "101".
                Wi = kaisyadatalen - 1
                ListBox事業.Items.Clear()
                For ii = 0 To kaisyadatalen - 1
                    ListBox事業.Items.Add(dv(ii).Item("会社名").ToString)
                    If Format(dv(ii).Item("NO"), "000") = kaisyaNO Then
                        Wi = ii
                    End If
                Next ii
                dv.Dispose()
                dv = Nothing
                ' Setting SelectedIndex raises SelectedIndexChanged, and that handler loads the
                ' record, opens its tables and fills the controls. The constructor does none of
                ' this itself.
                ListBox事業.SelectedIndex = Wi
            Else
                ' With no stored companies the list holds only the Cmitouroku entry. Selecting it
                ' starts a blank record numbered from CstartWkaisyaNO.
                ListBox事業.Items.Add(Cmitouroku)
                ListBox事業.SelectedIndex = 0
            End If

        Else
            MsgBox("Jadptopen error")
            sFormMENUE.Enabled = True
            Close()
        End If
    End Sub

    '選択資料にて更新
    Private Sub ListBox事業_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox事業.SelectedIndexChanged
        ' The range check skips the event raised when the new-record checkbox sets SelectedIndex
        ' to -1, so clearing the selection reloads nothing.
        If ListBox事業.SelectedIndex >= 0 And ListBox事業.SelectedIndex < ListBox事業.Items.Count Then
            ' Picking any entry leaves new-record mode.
            CheckBox新規作成.Checked = False
            ' The listed name is the lookup key here and later for JAactupdate. The edited name in
            ' Wkaisya会社名 can differ from it once the user renames the company.
            Dim Wkaisya会社名が = Trim(ListBox事業.Items(ListBox事業.SelectedIndex).ToString)
            If Wkaisya会社名が = Cmitouroku Then
                If JInitBufW(CstartWkaisyaNO) = 0 Then
                    kaisyaNO = Format(WkaisyaNO, "000")
                    kaisyaname = Wkaisya会社名
                    ' The order matters: the buffer is filled first, kaisyaNO is derived from its
                    ' NO, the company tables are opened under that number, and only then is the
                    ' buffer shown. Any failing step re-enables the menu and closes the form.
                    If JinitDBS(kaisyaNO, jdssiwake, Jadptsiwake) = 0 Then
                        If JinitDBsgs(kaisyaNO, jtblsyain, Jdssyain, Jadptsyain, jtblgyomu, Jdsgyomu, Jadptgyomu, _
                            jtblsyozoku, Jdssyozoku, Jadptsyozoku) = 0 Then
                            JFormDispW()
                        Else
                            sFormMENUE.Enabled = True
                            Me.Close()
                        End If
                    Else
                        sFormMENUE.Enabled = True
                        Me.Close()
                    End If
                Else
                    sFormMENUE.Enabled = True
                    Me.Close()
                End If
            Else
                ' JGetBufW takes the first row whose trimmed name matches. When none matches it
                ' returns -1 and this branch does nothing else, so the controls keep showing the
                ' previous record.
                If JGetBufW(Wkaisya会社名が) = 0 Then
                    kaisyaNO = Format(WkaisyaNO, "000")
                    kaisyaname = Wkaisya会社名
                    If JinitDBS(kaisyaNO, jdssiwake, Jadptsiwake) = 0 Then
                        If JinitDBsgs(kaisyaNO, jtblsyain, Jdssyain, Jadptsyain, jtblgyomu, Jdsgyomu, Jadptgyomu, _
                            jtblsyozoku, Jdssyozoku, Jadptsyozoku) = 0 Then
                            JFormDispW()
                        Else
                            sFormMENUE.Enabled = True
                            Me.Close()
                        End If
                    Else
                        sFormMENUE.Enabled = True
                        Me.Close()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub キャンセルButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles キャンセルButton.Click
        ' A blank name with a positive NO that no stored row has is treated as an abandoned draft.
        ' Its per-company tables are dropped; a stored company whose name box was cleared is kept.
        If Trim(Wkaisya会社名) = "" And WkaisyaNO > 0 And jdskaisya.Tables("事業情報").Select("NO=" & WkaisyaNO).Length = 0 Then
            If JAactdelete(WkaisyaNO) = 0 Then
                Call SJAactdelete(WkaisyaNO)
            End If
        End If
        ' After any cleanup, the menu's current company becomes the row with the latest 記入年月日, not
        ' the one selected here. kaisyaNO takes NO through ToString without three-digit padding,
        ' so NO 101 gives "101" and NO 7 gives "7".
        Dim dv As New DataView(jdskaisya.Tables("事業情報"))
        If dv.Count > 0 Then
            dv.Sort = "記入年月日 DESC"
            kaisyaNO = dv(0).Item("NO").ToString
            kaisyaname = CType(dv(0).Item("会社名"), String)
        Else
            ' An empty table leaves the menu with Cspace as the number and the Cmitouroku
            ' placeholder as the name.
            kaisyaNO = Cspace
            kaisyaname = Cmitouroku
        End If
        dv.Dispose()
        dv = Nothing
        sFormMENUE.LabelkaisyaNO.Text = kaisyaNO
        sFormMENUE.Labelkaisyaname.Text = kaisyaname
        sFormMENUE.Enabled = True

        Me.Close()
    End Sub
    Private Sub 削除Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除Button.Click
        Dim Wmsg As MsgBoxResult
        Dim dv As DataView
        ' Deleting needs a stored record. For the Cmitouroku placeholder, or a buffer NO of 0 or
        ' below, the form only asks the user to pick a stored company.
        If Wkaisya会社名 <> Cmitouroku And WkaisyaNO > 0 Then
            Wmsg = MsgBox("この会社情報を削除してよろしいですか？", MsgBoxStyle.OkCancel)
            If Wmsg = MsgBoxResult.Ok Then
                ' The 事業情報 row is removed first. The four company tables are dropped only after
                ' that succeeds, and the result of SJAactdelete is not checked. The newest
                ' remaining row then becomes current, as in キャンセル.
                If JAactdelete(WkaisyaNO) = 0 Then
                    Call SJAactdelete(WkaisyaNO)
                    MsgBox("会社情報を削除しました")
                    dv = New DataView(jdskaisya.Tables("事業情報"))
                    If dv.Count > 0 Then
                        dv.Sort = "記入年月日 DESC"
                        kaisyaNO = dv(0).Item("NO").ToString
                        kaisyaname = CType(dv(0).Item("会社名"), String)
                    Else
                        kaisyaNO = Cspace
                        kaisyaname = Cmitouroku
                    End If
                    dv.Dispose()
                    dv = Nothing
                    sFormMENUE.LabelkaisyaNO.Text = kaisyaNO
                    sFormMENUE.Labelkaisyaname.Text = kaisyaname
                    sFormMENUE.Enabled = True
                    Me.Close()
                Else
                    MsgBox("会社情報の削除はできませんでした")
                End If
            End If
        Else
            MsgBox("会社名(既登録情報)を選択してから、「削除」してください")
        End If
    End Sub
    Private Sub 確定Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 確定Button.Click
        Dim Wkaisya会社名が As String
        ' A blank name or the placeholder name cannot be saved. Wkaisya会社名 holds what the 会社名
        ' handler wrote, already trimmed and widened.
        If Wkaisya会社名 = Cmitouroku Or Wkaisya会社名 = "" Then
            MsgBox("会社名等の記入を行ってから「確定」してください")
        Else
            ' There are three cases. The Cmitouroku entry selected means insert. A stored entry
            ' selected means update the row found by its listed name. No selection, as the
            ' new-record checkbox leaves it, means insert.
            If ListBox事業.SelectedIndex >= 0 Then
                Wkaisya会社名が = Trim(ListBox事業.Items(ListBox事業.SelectedIndex).ToString)
                If Wkaisya会社名が = Cmitouroku Then
                    ' JAactinsert returns -1 when a row with the same name already exists, so a
                    ' duplicate name is reported as not registered and the form stays open.
                    If JAactinsert(Wkaisya会社名) = 0 Then
                        MsgBox("会社情報を新規に登録しました")
                        ' The INSERT writes the NO from the buffer that JInitBufW filled, so
                        ' kaisyaNO here is the stored NO.
                        kaisyaNO = Format(WkaisyaNO, "000")
                        kaisyaname = Wkaisya会社名
                        ' JupdatetableDataGrid runs the update for each company table under
                        ' kaisyaNO and rebinds the grids. It returns 0 in every case, and the
                        ' result is ignored here.
                        Call JupdatetableDataGrid(kaisyaNO)
                        sFormMENUE.LabelkaisyaNO.Text = kaisyaNO
                        sFormMENUE.Labelkaisyaname.Text = kaisyaname
                        sFormMENUE.Enabled = True
                        Me.Close()
                    Else
                        MsgBox("会社情報を登録できませんでした")
                    End If

                Else
                    ' The UPDATE is keyed on the buffer's NO. kaisyaNO was set when the entry was
                    ' selected and is not recomputed on this path.
                    If JAactupdate(Wkaisya会社名が) = 0 Then
                        MsgBox("会社情報を更新しました")
                        kaisyaname = Wkaisya会社名
                        Call JupdatetableDataGrid(kaisyaNO)
                        sFormMENUE.LabelkaisyaNO.Text = kaisyaNO
                        sFormMENUE.Labelkaisyaname.Text = kaisyaname
                        sFormMENUE.Enabled = True
                        Me.Close()
                    Else
                        MsgBox("会社情報の更新はできませんでした")
                    End If

                End If
            Else
                If JAactinsert(Wkaisya会社名) = 0 Then
                    MsgBox("会社情報を新規に登録しました")
                    kaisyaNO = Format(WkaisyaNO, "000")
                    kaisyaname = Wkaisya会社名
                    Call JupdatetableDataGrid(kaisyaNO)
                    sFormMENUE.LabelkaisyaNO.Text = kaisyaNO
                    sFormMENUE.Labelkaisyaname.Text = kaisyaname
                    sFormMENUE.Enabled = True
                    Me.Close()
                Else
                    MsgBox("会社情報を新規に登録できませんでした")
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the largest NO plus one, whatever the row order. Rows 100, 103, 101 give 104. An
    ''' empty table, or any error while reading, gives 100.
    ''' </summary>
    Public Function JgetWkaisyaNO() As Integer
        ' The local dt shadows the dt used elsewhere in the form, but only inside this function.
        Dim dt As DataTable = New DataTable()
        Try
            Dim ii As Integer
            dt = jdskaisya.Tables("事業情報")
            If dt.Rows.Count > 0 Then
                For ii = 0 To (dt.Rows.Count - 1)
                    If Len(dt.Rows(ii).Item("会社名")) > 0 Then
                    End If
                    ' The function's return variable starts at 0, so Math.Max keeps the largest NO
                    ' seen so far, and if every NO is 0 the result is 1. A null NO makes CType
                    ' throw, and the Catch returns CstartWkaisyaNO.
                    JgetWkaisyaNO = Math.Max(JgetWkaisyaNO, CType(dt.Rows(ii).Item("NO"), Integer))
                Next
                JgetWkaisyaNO = JgetWkaisyaNO + 1
            Else
                JgetWkaisyaNO = CstartWkaisyaNO
            End If
        Catch ex As Exception
            JgetWkaisyaNO = CstartWkaisyaNO
        Finally
            dt = Nothing
        End Try
    End Function

    ''' <summary>
    ''' A SqlParameter whose value is Nothing is not sent with the command, and the server reports
    ''' it as missing. Passing every text field through here makes each one carry a string.
    ''' </summary>
    Private Shared Function NullToEmpty(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value
    End Function

    ''' <summary>
    ''' Binds the twenty-one parameters shared by the INSERT and the UPDATE, so both commands write
    ''' the same columns from the same buffer fields. Only the name comes from argname, and every
    ''' other value is read from the buffer.
    ''' </summary>
    Private Sub SetKaisyaParameters(ByVal cmd As SqlCommand, ByVal argname As String)
        cmd.Parameters.AddWithValue("@name", NullToEmpty(argname))
        cmd.Parameters.AddWithValue("@furigana", NullToEmpty(Wkaisya会社フリガナ))
        ' @zip is the concatenation kept by the two postal-code handlers, for example "100" &
        ' "0001" gives "1000001".
        cmd.Parameters.AddWithValue("@zip", NullToEmpty(Wkaisya郵便番号))
        cmd.Parameters.AddWithValue("@pref", NullToEmpty(Wkaisya都道府県))
        cmd.Parameters.AddWithValue("@city", NullToEmpty(Wkaisya市区郡))
        cmd.Parameters.AddWithValue("@town", NullToEmpty(Wkaisya町村番地))
        cmd.Parameters.AddWithValue("@building", NullToEmpty(Wkaisya建物名))
        cmd.Parameters.AddWithValue("@tel", NullToEmpty(Wkaisya電話))
        cmd.Parameters.AddWithValue("@fax", NullToEmpty(WkaisyaFAX))
        cmd.Parameters.AddWithValue("@contact", NullToEmpty(Wkaisya連絡先電話))
        cmd.Parameters.AddWithValue("@mail", NullToEmpty(WkaisyaMAIL))
        cmd.Parameters.AddWithValue("@hp", NullToEmpty(WkaisyaHP))
        ' The year, the closing month and the capital go as Integer values. The two dates go as
        ' text written by CStr in the current culture's format, which the server has to convert
        ' back.
        cmd.Parameters.AddWithValue("@founded", Wkaisya創業年度)
        cmd.Parameters.AddWithValue("@established", CStr(Wkaisya創立年月日))
        cmd.Parameters.AddWithValue("@closing", Wkaisya決算月)
        cmd.Parameters.AddWithValue("@capital", Wkaisya資本金)
        cmd.Parameters.AddWithValue("@rep", NullToEmpty(Wkaisya代表者名))
        cmd.Parameters.AddWithValue("@repkana", NullToEmpty(Wkaisya代表者フリガナ))
        cmd.Parameters.AddWithValue("@field", NullToEmpty(Wkaisya営業分野))
        cmd.Parameters.AddWithValue("@note", NullToEmpty(Wkaisya備考))
        cmd.Parameters.AddWithValue("@entered", CStr(Wkaisya記入年月日))
    End Sub

    ''' <summary>
    ''' Returns -1 when a row with the same name exists or the INSERT throws. Otherwise it returns 0
    ''' after refilling jdskaisya from the server.
    ''' </summary>
    Public Function JAactinsert(ByVal argname As String) As Integer
        Dim sqlstr As String
        Jadpt = New SqlDataAdapter()
        Jadpt.SelectCommand = New SqlCommand()
        sqlstr = "SELECT * FROM 事業情報 WHERE 会社名=@name "
        Jadpt.SelectCommand.CommandType = CommandType.Text
        Jadpt.SelectCommand.CommandText = sqlstr
        Jadpt.SelectCommand.Parameters.AddWithValue("@name", NullToEmpty(argname))

        Jadpt.SelectCommand.Connection = Jconn
        ' An error during the name check is swallowed, and the insert is then attempted anyway.
        Try
            Dim dsslct As New DataSet
            Jadpt.Fill(dsslct, "選択事業情報")
            If dsslct.Tables("選択事業情報").Rows.Count > 0 Then
                JAactinsert = -1
                Exit Function
            End If
            dsslct = Nothing
        Catch ex As System.Exception
        Finally
        End Try
        ' The entry date is restamped from dt on every insert, before SetKaisyaParameters reads
        ' it, so the new company sorts last in the list.
        Wkaisya記入年月日 = dt
        ' SQL Server needs IDENTITY_INSERT switched on before an explicit value can go into an
        ' identity column, here NO. The batch switches it back off at its end.
        sqlstr = _
"SET IDENTITY_INSERT 事業情報 ON; INSERT INTO 事業情報(NO," & _
"会社名,会社フリガナ,郵便番号,都道府県,市区郡,町村番地,建物,電話,FAX,連絡先電話,MAIL,HP,創業年度,創立年月日," & _
"決算月,資本金,代表者名,代表者フリガナ,営業分野,備考,記入年月日,RecordID) VALUES(" & _
"@no,@name,@furigana,@zip,@pref,@city,@town,@building,@tel,@fax,@contact,@mail,@hp,@founded,@established," & _
"@closing,@capital,@rep,@repkana,@field,@note,@entered,@recordid); SET IDENTITY_INSERT 事業情報 OFF "
        Jadpt.InsertCommand = New SqlCommand()
        Jadpt.InsertCommand.CommandType = CommandType.Text
        Jadpt.InsertCommand.CommandText = sqlstr
        SetKaisyaParameters(Jadpt.InsertCommand, argname)
        ' RecordID is written only on insert. The UPDATE leaves it unchanged. NO is the buffer's, the
        ' number the per-company tables were created under.
        Jadpt.InsertCommand.Parameters.AddWithValue("@recordid", NullToEmpty(WkaisyaRecordID))
        Jadpt.InsertCommand.Parameters.AddWithValue("@no", WkaisyaNO)
        Jadpt.InsertCommand.Connection = Jconn
        ' If ExecuteNonQuery throws, the function returns -1 and jdskaisya is not refilled.
        Try
            Jadpt.InsertCommand.ExecuteNonQuery()
        Catch ex As System.Exception
            JAactinsert = -1
            Exit Function
        Finally
            Jadpt.InsertCommand = Nothing
        End Try
        ' jdskaisya is cleared and refilled with every row, so the list, JGetBufW and
        ' JgetWkaisyaNO all see the new company. A failed refill is ignored, and the function
        ' still returns 0.
        Try
            Jadpt.SelectCommand.CommandText = "SELECT * FROM 事業情報"
            jdskaisya.Clear()
            Jadpt.Fill(jdskaisya, "事業情報")
        Catch ex As Exception
        Finally
            Jadpt.Dispose()
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' argname is the name the company is listed under. The existence check looks it up, and the
    ''' UPDATE matches on NO and writes the edited name, so a renamed company is updated too.
    ''' </summary>
    Public Function JAactupdate(ByVal argname As String) As Integer
        Dim sqlstr As String
        sqlstr = "SELECT * FROM 事業情報 WHERE 会社名=@name "
        Jadpt = New SqlDataAdapter()
        Jadpt.SelectCommand = New SqlCommand()
        Jadpt.SelectCommand.CommandType = CommandType.Text
        Jadpt.SelectCommand.CommandText = sqlstr
        Jadpt.SelectCommand.Parameters.AddWithValue("@name", NullToEmpty(argname))
        Jadpt.SelectCommand.Connection = Jconn
        ' A name that matches no row returns -1 before the UPDATE. An error during this check is
        ' swallowed, and the UPDATE still runs.
        Try
            Dim dsselect As New DataSet
            Jadpt.Fill(dsselect, "選択事業情報")
            If dsselect.Tables("選択事業情報").Rows.Count > 0 Then
            Else
                Jadpt.Dispose()
                JAactupdate = -1
                Exit Function
            End If
            dsselect = Nothing
        Catch ex As System.Exception
        Finally
        End Try

        ' Each update restamps 記入年月日, so the edited company becomes the newest row for the キャンセル
        ' and 削除 fallbacks.
        Wkaisya記入年月日 = dt
        sqlstr = "UPDATE 事業情報 SET 会社名=@name,会社フリガナ=@furigana,郵便番号=" & _
"@zip,都道府県=@pref,市区郡=@city,町村番地=@town,建物=@building,電話=" & _
"@tel,FAX=@fax,連絡先電話=@contact,MAIL=@mail,HP=@hp,創業年度=@founded,創立年月日=@established,決算月=@closing,資本金=" & _
"@capital,代表者名=@rep,代表者フリガナ=@repkana,営業分野=@field,備考=@note,記入年月日=" & _
"@entered WHERE NO=@no"
        Jadpt.UpdateCommand = New SqlCommand()
        Jadpt.UpdateCommand.Connection = Jconn
        Jadpt.UpdateCommand.CommandType = CommandType.Text
        Jadpt.UpdateCommand.CommandText = sqlstr
        SetKaisyaParameters(Jadpt.UpdateCommand, Wkaisya会社名)
        ' @no is sent as text, for example "101", and the server converts it to compare with NO.
        Jadpt.UpdateCommand.Parameters.AddWithValue("@no", CStr(WkaisyaNO))
        Try
            Jadpt.UpdateCommand.ExecuteNonQuery()
        Catch ex As System.Exception
            Jadpt.Dispose()
            JAactupdate = -1
            Exit Function
        Finally
        End Try
        ' This refill works as in JAactinsert: it reloads all rows and ignores a failure.
        Try
            Jadpt.SelectCommand.CommandText = "SELECT * FROM 事業情報"
            jdskaisya.Clear()
            Jadpt.Fill(jdskaisya, "事業情報")
        Catch ex As Exception
        Finally
            Jadpt.Dispose()
        End Try

        Return 0

    End Function
    ''' <summary>
    ''' Deletes only the 事業情報 row with that NO and refills jdskaisya, leaving the company tables to
    ''' SJAactdelete. It returns -1 only when the DELETE throws, and a DELETE that matches no row
    ''' still returns 0.
    ''' </summary>
    Public Function JAactdelete(ByVal argNO As Integer) As Integer
        Dim sqlstr As String
        Jadpt = New SqlDataAdapter()
        ' argNO is an Integer, so the statement holds only its digits, for example DELETE 事業情報
        ' WHERE NO=101.
        sqlstr = "DELETE 事業情報 WHERE NO=" & argNO & ""
        Jadpt.DeleteCommand = New SqlCommand()
        Jadpt.DeleteCommand.Connection = Jconn
        Jadpt.DeleteCommand.CommandType = CommandType.Text
        Jadpt.DeleteCommand.CommandText = sqlstr
        Try
            Jadpt.DeleteCommand.ExecuteNonQuery()

        Catch ex As System.Exception
            Jadpt.Dispose()
            JAactdelete = -1
            Exit Function
        Finally
        End Try
        ' The same adapter is reused with a new SelectCommand to reload the table after the
        ' delete.
        Jadpt.DeleteCommand.Dispose()
        Jadpt.SelectCommand = New SqlCommand()
        Jadpt.SelectCommand.Connection = Jconn
        Jadpt.SelectCommand.CommandType = CommandType.Text
        Jadpt.SelectCommand.CommandText = "SELECT * FROM 事業情報"

        Try
            jdskaisya.Clear()
            Jadpt.Fill(jdskaisya, "事業情報")
        Catch ex As System.Exception
        Finally
        End Try
        Jadpt.Dispose()
        Return 0
    End Function

    ''' <summary>
    ''' Drops the four tables whose names end in argNO, for example 101 gives 入力用仕訳伝票101, 社員表101,
    ''' 業務表101 and 所属表101. Each DROP has its own adapter and Try, so a missing table does not stop
    ''' the others, and the result is 0 in every case.
    ''' </summary>
    Public Function SJAactdelete(ByVal argNO As Integer) As Integer
        Dim sqlstr As String
        Dim Wadpt As New SqlDataAdapter
        Wadpt.SelectCommand = New SqlCommand()
        Wadpt.SelectCommand.CommandType = CommandType.Text
        Wadpt.SelectCommand.Connection = Jconn
        Try
            sqlstr = "DROP TABLE 入力用仕訳伝票" & argNO
            Wadpt.SelectCommand.CommandText = sqlstr
            ' Fill serves only to send the statement. A DROP returns no rows, so nothing is added
            ' to Sds.
            Wadpt.Fill(Sds)
        Catch ex As System.Exception
        Finally
            Wadpt.Dispose()
        End Try
        Wadpt = New SqlDataAdapter
        Wadpt.SelectCommand = New SqlCommand()
        Wadpt.SelectCommand.CommandType = CommandType.Text
        Wadpt.SelectCommand.Connection = Jconn
        Try
            sqlstr = "DROP TABLE 社員表" & argNO
            Wadpt.SelectCommand.CommandText = sqlstr
            Wadpt.Fill(Sds)
        Catch ex As System.Exception
        Finally
            Wadpt.Dispose()
        End Try
        Wadpt = New SqlDataAdapter
        Wadpt.SelectCommand = New SqlCommand()
        Wadpt.SelectCommand.CommandType = CommandType.Text
        Wadpt.SelectCommand.Connection = Jconn
        Try
            sqlstr = "DROP TABLE 業務表" & argNO
            Wadpt.SelectCommand.CommandText = sqlstr
            Wadpt.Fill(Sds)
        Catch ex As System.Exception
        Finally
            Wadpt.Dispose()
        End Try
        Wadpt = New SqlDataAdapter
        Wadpt.SelectCommand = New SqlCommand()
        Wadpt.SelectCommand.CommandType = CommandType.Text
        Wadpt.SelectCommand.Connection = Jconn
        Try
            sqlstr = "DROP TABLE 所属表" & argNO
            Wadpt.SelectCommand.CommandText = sqlstr
            Wadpt.Fill(Sds)
        Catch ex As System.Exception
        Finally
            Wadpt.Dispose()
        End Try
        Wadpt = Nothing
        Return 0
    End Function
    Private Sub 会社名_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 会社名.TextChanged
        ' Each field handler copies its control into the buffer on every edit, and also when
        ' JFormDispW sets the text. Names, kana, street and building are trimmed and converted to
        ' full-width with vbWide.
        Wkaisya会社名 = StrConv(Trim(会社名.Text), vbWide)
    End Sub
    Private Sub 会社フリガナ_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 会社フリガナ.TextChanged
        Wkaisya会社フリガナ = StrConv(Trim(会社フリガナ.Text), vbWide)
    End Sub
    Private Sub 創業年度_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 創業年度.TextChanged
        Try
            ' A non-number, 0, or a year after Year(dt) is replaced by Year(dt), so "abc" and "0"
            ' both become that year. Setting Text here raises this handler again, and the inner
            ' call accepts the corrected value.
            If CInt(創業年度.Text) > 0 And CInt(創業年度.Text) <= Year(dt) Then
            Else
                創業年度.Text = CStr(Year(dt))
            End If
        Catch ex As Exception
            創業年度.Text = CStr(Year(dt))
        End Try
        ' By this line the text has either passed the check or been replaced, so CInt does not
        ' throw.
        Wkaisya創業年度 = CInt(創業年度.Text)
    End Sub
    Private Sub 創立年月日_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 創立年月日.TextChanged
        Try
            ' Text that is not a date, or a date later than dt, is replaced by CStr(dt). The
            ' nested TextChanged call then accepts the replacement.
            If CDate(創立年月日.Text) <= dt Then
            Else
                創立年月日.Text = CStr(dt)
            End If
        Catch ex As Exception
            創立年月日.Text = CStr(dt)
        End Try
        Wkaisya創立年月日 = CDate(創立年月日.Text)
    End Sub
    Private Sub 決算月_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 決算月.TextChanged
        Try
            ' Only 1 to 12 is kept, so "13", "0" or "abc" become "12".
            If CInt(決算月.Text) >= 1 And CInt(決算月.Text) <= 12 Then
            Else
                決算月.Text = "12"
            End If
        Catch ex As Exception
            決算月.Text = "12"
        End Try
        Wkaisya決算月 = CInt(決算月.Text)
    End Sub
    Private Sub 現資本金_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 現資本金.TextChanged
        Try
            ' Negative values become "0". Text that CInt cannot convert, including amounts beyond
            ' the Integer range such as "3000000000", lands in the Catch and also becomes "0".
            If CInt(現資本金.Text) >= 0 Then
            Else
                現資本金.Text = "0"
            End If
        Catch ex As Exception
            現資本金.Text = "0"
        End Try
        Wkaisya資本金 = CInt(現資本金.Text)
    End Sub
    ''' <summary>
    ''' Resets the buffer for a new record under the given number. It returns -1 only if an
    ''' assignment throws.
    ''' </summary>
    Public Function JInitBufW(ByVal argkaisyaNO As Integer) As Integer
        Try
            ' NO wraps at CmaxWkaisyaNO, so an argument equal to it gives 0, which the delete and
            ' cancel guards treat as no record.
            WkaisyaNO = argkaisyaNO Mod CmaxWkaisyaNO
            Wkaisya会社名 = ""
            Wkaisya会社フリガナ = ""
            Wkaisya郵便番号 = ""
            Wkaisya郵便番号1 = ""
            Wkaisya郵便番号2 = ""
            Wkaisya都道府県 = ""
            Wkaisya市区郡 = ""
            Wkaisya町村番地 = ""
            Wkaisya建物名 = ""
            Wkaisya電話 = ""
            WkaisyaFAX = ""
            Wkaisya連絡先電話 = ""
            WkaisyaMAIL = ""
            WkaisyaHP = ""
            Wkaisya創業年度 = Year(dt)
            ' The date goes through CStr and back through CDate, so only the parts that CStr
            ' writes are kept.
            Wkaisya創立年月日 = CDate(CStr(dt))
            Wkaisya決算月 = 12
            Wkaisya資本金 = 0
            Wkaisya代表者名 = ""
            Wkaisya代表者フリガナ = ""
            Wkaisya営業分野 = ""
            Wkaisya備考 = ""
            Wkaisya記入年月日 = CDate(CStr(dt))
            WkaisyaRecordID = "0"
            JInitBufW = 0
        Catch ex As System.Exception
            JInitBufW = -1
        End Try
    End Function

    ''' <summary>
    ''' Pushes the buffer into the controls. Each assignment raises that control's TextChanged
    ''' handler, which rewrites the buffer with the normalized value; a half-width company name, for
    ''' example, comes back full-width. The postal parts are cut to 3 and 4 characters for display.
    ''' </summary>
    Public Sub JFormDispW()
        NO.Text = CStr(WkaisyaNO)
        会社名.Text = Wkaisya会社名
        会社フリガナ.Text = Wkaisya会社フリガナ
        郵便番号1.Text = Microsoft.VisualBasic.Left(Wkaisya郵便番号1, 3)
        郵便番号2.Text = Microsoft.VisualBasic.Left(Wkaisya郵便番号2, 4)
        都道府県.Text = Wkaisya都道府県
        市区郡.Text = Wkaisya市区郡
        町村番地.Text = Wkaisya町村番地
        建物名.Text = Wkaisya建物名
        電話.Text = Wkaisya電話
        FAX.Text = WkaisyaFAX
        連絡先電話.Text = Wkaisya連絡先電話
        MAIL.Text = WkaisyaMAIL
        HP.Text = WkaisyaHP
        創業年度.Text = CStr(Wkaisya創業年度)
        創立年月日.Text = CStr(Wkaisya創立年月日)
        決算月.Text = CStr(Wkaisya決算月)
        現資本金.Text = CStr(Wkaisya資本金)
        代表者名.Text = Wkaisya代表者名
        代表者フリガナ.Text = Wkaisya代表者フリガナ
        営業分野.Text = Wkaisya営業分野
        備考.Text = Wkaisya備考
        記入年月日.Text = CStr(Wkaisya記入年月日)
    End Sub
    ''' <summary>
    ''' argNO is a row index into jdskaisya.Tables("事業情報") in stored order, not a company NO. The
    ''' function returns -1 if the index is out of range, or if a numeric or date column is null or
    ''' cannot be parsed.
    ''' </summary>
    Public Function JGetBufWNO(ByVal argNO As Integer) As Integer
        Try
            WkaisyaNO = CInt(jdskaisya.Tables("事業情報").Rows(argNO).Item("NO"))
            Wkaisya会社名 = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("会社名").ToString)
            Wkaisya会社フリガナ = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("会社フリガナ").ToString)
            ' The stored postal code is split into its first 3 and last 4 characters, so "1000001"
            ' gives "100" and "0001".
            Wkaisya郵便番号1 = Microsoft.VisualBasic.Left(Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("郵便番号").ToString), 3)
            Wkaisya郵便番号2 = Microsoft.VisualBasic.Right(Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("郵便番号").ToString), 4)
            Wkaisya郵便番号 = Wkaisya郵便番号1 & Wkaisya郵便番号2
            Wkaisya都道府県 = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("都道府県").ToString)
            Wkaisya市区郡 = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("市区郡").ToString)
            Wkaisya町村番地 = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("町村番地").ToString)
            Wkaisya建物名 = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("建物").ToString)
            Wkaisya電話 = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("電話").ToString)
            WkaisyaFAX = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("FAX").ToString)
            Wkaisya連絡先電話 = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("連絡先電話").ToString)
            WkaisyaMAIL = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("MAIL").ToString)
            WkaisyaHP = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("HP").ToString)
            Wkaisya創業年度 = CInt(jdskaisya.Tables("事業情報").Rows(argNO).Item("創業年度").ToString)
            Wkaisya創立年月日 = CDate(jdskaisya.Tables("事業情報").Rows(argNO).Item("創立年月日").ToString)
            Wkaisya決算月 = CInt(jdskaisya.Tables("事業情報").Rows(argNO).Item("決算月").ToString)
            Wkaisya資本金 = CInt(jdskaisya.Tables("事業情報").Rows(argNO).Item("資本金").ToString)
            Wkaisya代表者名 = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("代表者名").ToString)
            Wkaisya代表者フリガナ = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("代表者フリガナ").ToString)
            Wkaisya営業分野 = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("営業分野").ToString)
            Wkaisya備考 = Trim(jdskaisya.Tables("事業情報").Rows(argNO).Item("備考").ToString)
            Wkaisya記入年月日 = CDate(jdskaisya.Tables("事業情報").Rows(argNO).Item("記入年月日").ToString)
            WkaisyaRecordID = jdskaisya.Tables("事業情報").Rows(argNO).Item("RecordID").ToString

        Catch ex As System.Exception
            JGetBufWNO = -1
            Exit Function
        End Try
        JGetBufWNO = 0
        Exit Function
    End Function

    ''' <summary>
    ''' Fills the buffer from the first row whose trimmed 会社名 equals argkaisya. It returns -1 when
    ''' the table is empty, no row matches, or a conversion throws; a throw can leave the buffer
    ''' partly overwritten.
    ''' </summary>
    Public Function JGetBufW(ByVal argkaisya As String) As Integer
        Dim kaisyadatalen As Integer = jdskaisya.Tables("事業情報").Rows.Count
        If kaisyadatalen > 0 Then
            Try
                Dim ii As Integer
                For ii = 0 To kaisyadatalen - 1
                    If Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("会社名").ToString) = argkaisya Then
                        WkaisyaNO = CInt(jdskaisya.Tables("事業情報").Rows(ii).Item("NO"))
                        Wkaisya会社名 = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("会社名").ToString)
                        Wkaisya会社フリガナ = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("会社フリガナ").ToString)
                        Wkaisya郵便番号1 = Microsoft.VisualBasic.Left(Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("郵便番号").ToString), 3)
                        Wkaisya郵便番号2 = Microsoft.VisualBasic.Right(Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("郵便番号").ToString), 4)
                        Wkaisya郵便番号 = Wkaisya郵便番号1 & Wkaisya郵便番号2
                        Wkaisya都道府県 = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("都道府県").ToString)
                        Wkaisya市区郡 = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("市区郡").ToString)
                        Wkaisya町村番地 = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("町村番地").ToString)
                        Wkaisya建物名 = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("建物").ToString)
                        Wkaisya電話 = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("電話").ToString)
                        WkaisyaFAX = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("FAX").ToString)
                        Wkaisya連絡先電話 = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("連絡先電話").ToString)
                        WkaisyaMAIL = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("MAIL").ToString)
                        WkaisyaHP = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("HP").ToString)
                        Wkaisya創業年度 = CInt(jdskaisya.Tables("事業情報").Rows(ii).Item("創業年度").ToString)
                        Wkaisya創立年月日 = CDate(jdskaisya.Tables("事業情報").Rows(ii).Item("創立年月日").ToString)
                        Wkaisya決算月 = CInt(jdskaisya.Tables("事業情報").Rows(ii).Item("決算月").ToString)
                        Wkaisya資本金 = CInt(jdskaisya.Tables("事業情報").Rows(ii).Item("資本金").ToString)
                        Wkaisya代表者名 = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("代表者名").ToString)
                        Wkaisya代表者フリガナ = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("代表者フリガナ").ToString)
                        Wkaisya営業分野 = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("営業分野").ToString)
                        Wkaisya備考 = Trim(jdskaisya.Tables("事業情報").Rows(ii).Item("備考").ToString)
                        Wkaisya記入年月日 = CDate(jdskaisya.Tables("事業情報").Rows(ii).Item("記入年月日").ToString)
                        WkaisyaRecordID = jdskaisya.Tables("事業情報").Rows(ii).Item("RecordID").ToString

                        Return 0
                    End If

                Next
                Return -1
            Catch ex As System.Exception
                Return -1
            End Try
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' The input is narrowed to half-width first, so full-width digits count as numbers. A numeric
    ''' part is padded to three digits, so "12" gives "012".
    ''' </summary>
    Private Sub 郵便番号1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 郵便番号1.TextChanged
        Dim str As String = StrConv(郵便番号1.Text, vbNarrow)
        Try
            If ClassNUMCHK.IsNumeric(str) Then
                Wkaisya郵便番号1 = Format(CInt(str), "000")
            Else
                str = ""
                Wkaisya郵便番号1 = Format(str, "000")
            End If
        Catch ex As Exception
            str = ""
            Wkaisya郵便番号1 = Format(str, "000")
        End Try
        ' Both postal handlers rebuild the combined code from the two parts, so a change in either
        ' box updates it.
        Wkaisya郵便番号 = Wkaisya郵便番号1 & Wkaisya郵便番号2
    End Sub

    Private Sub 郵便番号2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 郵便番号2.TextChanged
        ' The second part follows the same rule with four digits, so "1" gives "0001".
        Dim str As String = StrConv(郵便番号2.Text, vbNarrow)
        Try
            If ClassNUMCHK.IsNumeric(str) Then
                Wkaisya郵便番号2 = Format(CInt(str), "0000")
            Else
                str = ""
                Wkaisya郵便番号2 = Format(str, "0000")
            End If
        Catch ex As Exception
            str = ""
            Wkaisya郵便番号2 = Format(str, "0000")
        End Try
        Wkaisya郵便番号 = Wkaisya郵便番号1 & Wkaisya郵便番号2
    End Sub

    Private Sub 都道府県_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 都道府県.TextChanged
        ' 都道府県, 市区郡, 備考 and 営業分野 are only trimmed and keep the width as typed.
        Wkaisya都道府県 = Trim(都道府県.Text)
    End Sub

    Private Sub 市区郡_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 市区郡.TextChanged
        Wkaisya市区郡 = Trim(市区郡.Text)
    End Sub

    Private Sub 町村番地_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 町村番地.TextChanged
        Wkaisya町村番地 = StrConv(Trim(町村番地.Text), vbWide)
    End Sub

    Private Sub 建物名_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 建物名.TextChanged
        Wkaisya建物名 = StrConv(Trim(建物名.Text), vbWide)
    End Sub
    Private Sub 電話_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 電話.TextChanged
        ' Phone, fax, contact phone, mail and URL are trimmed and converted to half-width, so
        ' full-width digits are stored as ASCII.
        Wkaisya電話 = StrConv(Trim(電話.Text), vbNarrow)
    End Sub

    Private Sub FAX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FAX.TextChanged
        WkaisyaFAX = StrConv(Trim(FAX.Text), vbNarrow)
    End Sub

    Private Sub 連絡先電話_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 連絡先電話.TextChanged
        Wkaisya連絡先電話 = StrConv(Trim(連絡先電話.Text), vbNarrow)
    End Sub

    Private Sub HP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HP.TextChanged
        WkaisyaHP = StrConv(Trim(HP.Text), vbNarrow)
    End Sub

    Private Sub MAIL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MAIL.TextChanged
        WkaisyaMAIL = StrConv(Trim(MAIL.Text), vbNarrow)
    End Sub

    ''' <summary>
    ''' Opens 社員表, 業務表 and 所属表 for the company in that order, binding each grid to its table named
    ''' with the number suffix, for example 社員表101. The first failure clears that grid and returns
    ''' -1, leaving later grids as they were. The reference arguments point at the same objects as
    ''' the form's fields.
    ''' </summary>
    Public Function JinitDBsgs(ByVal argkaisyaNO As String, _
                            ByVal argcls1 As Class事業, ByVal argds1 As DataSet, ByVal argadpt1 As SqlClient.SqlDataAdapter, _
                            ByVal argcls2 As Class事業, ByVal argds2 As DataSet, ByVal argadpt2 As SqlClient.SqlDataAdapter, _
                            ByVal argcls3 As Class事業, ByVal argds3 As DataSet, ByVal argadpt3 As SqlClient.SqlDataAdapter) As Integer
        If Jinitsyain(argkaisyaNO, argcls1, argds1, argadpt1) = 0 Then
            DataGrid社員.DataSource = argds1.Tables("社員表" & argkaisyaNO)
            If Jinitgyomu(argkaisyaNO, argcls2, argds2, argadpt2) = 0 Then
                DataGrid業務.DataSource = argds2.Tables("業務表" & argkaisyaNO)
            Else
                DataGrid業務.DataSource = Nothing
                Return -1
            End If
            If Jinitsyozoku(argkaisyaNO, argcls3, argds3, argadpt3) = 0 Then
                DataGrid所属.DataSource = argds3.Tables("所属表" & argkaisyaNO)
            Else
                DataGrid所属.DataSource = Nothing
                Return -1
            End If
        Else
            DataGrid社員.DataSource = Nothing
            Return -1
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Runs the update for each company table and rebinds its grid. A failing table clears only its
    ''' own grid. The empty DataTable goes to the 業務表 and 所属表 updates.
    ''' </summary>
    Public Function JupdatetableDataGrid(ByVal strNO As String) As Integer
        Dim dt As New DataTable
        If Jupdatesyain(strNO) = 0 Then
            DataGrid社員.DataSource = Jdssyain.Tables("社員表" & strNO)
        Else
            DataGrid社員.DataSource = Nothing
        End If
        If Jupdategyomu(strNO, dt) = 0 Then
            DataGrid業務.DataSource = Jdsgyomu.Tables("業務表" & strNO)
        Else
            DataGrid業務.DataSource = Nothing
        End If
        If Jupdatesyozoku(strNO, dt) = 0 Then
            DataGrid所属.DataSource = Jdssyozoku.Tables("所属表" & strNO)
        Else
            DataGrid所属.DataSource = Nothing
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Points jtblsyain at the company's table name, for example 社員表101, before dtupdate runs. Any
    ''' nonzero result becomes -1.
    ''' </summary>
    Public Function Jupdatesyain(ByVal argstrNO As String) As Integer
        jtblsyain.settname = "社員表" & argstrNO
        If jtblsyain.dtupdate <> 0 Then
            Return -1
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Works like Jupdatesyain, and also hands the caller's DataTable to setdt before dtupdate.
    ''' </summary>
    Public Function Jupdategyomu(ByVal argstrNO As String, ByVal argdt As DataTable) As Integer
        jtblgyomu.settname = "業務表" & argstrNO
        jtblgyomu.setdt = argdt
        If jtblgyomu.dtupdate <> 0 Then
            Return -1
        End If
        Return 0
    End Function
    Public Function Jupdatesyozoku(ByVal argstrNO As String, ByVal argdt As DataTable) As Integer
        jtblsyozoku.settname = "所属表" & argstrNO
        jtblsyozoku.setdt = argdt
        If jtblsyozoku.dtupdate <> 0 Then
            Return -1
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Copies the four in-memory tables with suffix strNO1 into new tables with suffix strNO2 in
    ''' the same datasets, for example 社員表100 to 社員表101. It stops at the first failure, such as a
    ''' missing source table or a name already present, and earlier copies stay in place.
    ''' </summary>
    Public Function Jcopytables(ByVal strNO1 As String, ByVal strNO2 As String) As Short
        Dim tdt As New Dataset入力用仕訳伝票.入力用仕訳伝票DataTable
        Try
            ' Copy carries both schema and rows. The cast back to the typed DataTable depends on
            ' the source table being of that typed class.
            tdt = CType(Me.jdssiwake.Tables("入力用仕訳伝票" & strNO1).Copy, Dataset入力用仕訳伝票.入力用仕訳伝票DataTable)
            tdt.TableName = "入力用仕訳伝票" & strNO2
            Me.jdssiwake.Tables.Add(tdt)
        Catch ex As Exception
            Return -1
        Finally
            tdt.Dispose()
        End Try
        Dim tdt1 As New Dataset社員表.社員表DataTable

        Try
            tdt1 = CType(Me.Jdssyain.Tables("社員表" & strNO1).Copy, Dataset社員表.社員表DataTable)
            tdt1.TableName = "社員表" & strNO2
            Me.Jdssyain.Tables.Add(tdt1)
        Catch ex As Exception
            Return -1
        Finally
            tdt1.Dispose()
        End Try
        Dim tdt2 As New Dataset業務表.業務表DataTable
        Try
            tdt2 = CType(Me.Jdsgyomu.Tables("業務表" & strNO1).Copy, Dataset業務表.業務表DataTable)
            tdt2.TableName = "業務表" & strNO2
            Me.Jdsgyomu.Tables.Add(tdt2)
        Catch ex As Exception
            Return -1
        Finally
            tdt2.Dispose()
        End Try
        Dim tdt3 As New Dataset所属表.所属表DataTable
        Try
            tdt3 = CType(Me.Jdssyozoku.Tables("所属表" & strNO1).Copy, Dataset所属表.所属表DataTable)
            tdt3.TableName = "所属表" & strNO2
            Me.Jdssyozoku.Tables.Add(tdt3)
        Catch ex As Exception
            Return -1
        Finally
            tdt3.Dispose()
        End Try
        Return 0

    End Function
    Private Sub 備考_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 備考.TextChanged
        Wkaisya備考 = Trim(備考.Text)
    End Sub

    Private Sub 代表者名_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 代表者名.TextChanged
        Wkaisya代表者名 = StrConv(Trim(代表者名.Text), vbWide)
    End Sub

    Private Sub 営業分野_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 営業分野.TextChanged
        Wkaisya営業分野 = Trim(営業分野.Text)
    End Sub

    Private Sub 代表者フリガナ_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 代表者フリガナ.TextChanged
        Wkaisya代表者フリガナ = StrConv(Trim(代表者フリガナ.Text), vbWide)
    End Sub

    ''' <summary>
    ''' Only checking the box acts here. It sets 処理フラグ, clears the list selection and builds a blank
    ''' buffer under the next free NO from JgetWkaisyaNO, so stored NOs 100 and 102 give 103.
    ''' </summary>
    Private Sub CheckBox新規作成_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox新規作成.Click
        If CheckBox新規作成.Checked = True Then
            処理フラグ = "事業情報新規"
            ' SelectedIndex -1 raises SelectedIndexChanged, whose range check ignores it. It also
            ' leaves 確定 on its no-selection insert branch.
            ListBox事業.SelectedIndex = -1
            If JInitBufW(JgetWkaisyaNO) = 0 Then
                kaisyaNO = Format(WkaisyaNO, "000")
                kaisyaname = Wkaisya会社名
                ' Unlike the selection handler, this shows the blank record before the tables are
                ' opened, so the controls are filled even if opening fails. A failure only leaves
                ' the sub, and the form stays open.
                JFormDispW()
                If JinitDBS(kaisyaNO, jdssiwake, Jadptsiwake) = 0 Then
                    If JinitDBsgs(kaisyaNO, jtblsyain, Jdssyain, Jadptsyain, jtblgyomu, Jdsgyomu, Jadptgyomu, _
                        jtblsyozoku, Jdssyozoku, Jadptsyozoku) <> 0 Then
                        Exit Sub
                    End If
                End If
            Else
                Exit Sub
            End If
        End If

    End Sub
    ''' <summary>
    ''' The empty override does not call the base method, so this form raises no EnabledChanged
    ''' event.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Overrides Control.Refresh without calling the base, so it repaints nothing. It replaces the
    ''' helpers, datasets and adapters with new empty ones, and the constructor calls it once the
    ''' connection is open.
    ''' </summary>
    Public Overrides Sub Refresh()
        jtblsyain = New Class事業
        jtblgyomu = New Class事業
        jtblsyozoku = New Class事業
        jdssiwake = New Dataset入力用仕訳伝票
        Jdssyain = New Dataset社員表
        Jdsgyomu = New Dataset業務表
        Jdssyozoku = New Dataset所属表
        Jadptsiwake = New SqlDataAdapter()
        Jadptsyain = New SqlDataAdapter()
        Jadptgyomu = New SqlDataAdapter()
        Jadptsyozoku = New SqlDataAdapter()
    End Sub

    ''' <summary>
    ''' Closes the three helpers' adapters and disposes the datasets and adapters. The shared
    ''' connection is closed last, after everything that could still use it.
    ''' </summary>
    Private Sub Form事業情報_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        jtblsyain.closeadpt()
        jtblgyomu.closeadpt()
        jtblsyozoku.closeadpt()

        jdssiwake.Dispose()
        Jdssyain.Dispose()
        Jdsgyomu.Dispose()
        Jdssyozoku.Dispose()
        Jadptsiwake.Dispose()
        Jadptsyain.Dispose()
        Jadptgyomu.Dispose()
        Jadptsyozoku.Dispose()

        JconnClose()

    End Sub
End Class
End Namespace
