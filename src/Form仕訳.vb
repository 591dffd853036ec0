' Drives a Windows Forms screen for entering, changing and deleting journal slips of six lines,
' where rows 0-2 are the debit side and rows 3-5 the credit side, in one of four modes read from
' 処理フラグ. The constructor loads the employee, 業務 and 所属 tables, settles the entering employee,
' builds the row controls and then calls FormLoad, which runs SInitBufW and then SFormDispW. The
' Wrecs variables are the shared buffer: SFormDispW copies them to the controls, and the
' TextChanged and selection handlers copy edits back. Button登録 checks the buffer and passes it to
' SAactinsert or SAactupdate; in the change modes a slip is first picked from the grid, which
' reloads the buffer from jdssiwake. Updates keep two earlier versions of a slip and deletes
' rename the row, both by appending suffixes to the slip ID.
Option Strict Off
Option Explicit On 
Namespace siwake
Public Class Form仕訳

    ''' <summary>
    ''' The row-indexed control arrays share the index 0-5 with the Wrecs per-row arrays, and each
    ''' control's Tag holds that index so that one shared handler can find its row. SAddInsertParams
    ''' sends rows 0-2 to the debit columns and rows 3-5 to the credit columns. The declared size
    ''' also leaves index 6, which the constructor never creates.
    ''' </summary>
    Public kID(6) As TextBox    '科目コードテキストボックス
    Public kpID(6) As TextBox    '補助科目コードテキストボックス
    Public but(6) As Button     '科目名検索ボタン
    Public kname(6) As TextBox  '科目名テキストボックス
    Public kingaku(6) As TextBox '金額テキストボックス
    ''' <summary>
    ''' Holds the row index that the last row handler or search button read from its control's Tag.
    ''' Every such event overwrites it, so it names the row of the event being handled and nothing
    ''' else.
    ''' </summary>
    Public sidx As Integer
    ''' <summary>
    ''' Each of these is passed to its Jinit loader together with the dataset and adapter of the
    ''' same table.
    ''' </summary>
    Private jtblsyain As Class事業
    Private jtblgyomu As Class事業
    Private jtblsyozoku As Class事業
    ''' <summary>
    ''' Holds the full slip table for kaisyaNO. The SAact functions reload it after each write, and
    ''' DataGrid選択仕訳伝票_Click looks up the picked slip in it by 仕訳ID.
    ''' </summary>
    Private jdssiwake As Dataset入力用仕訳伝票
    ''' <summary>
    ''' Read by the name lookups and by the constructor when it fills List業務ID and List所属ID.
    ''' </summary>
    Private Jdssyain As Dataset社員表
    Private Jdsgyomu As Dataset業務表
    Private Jdssyozoku As Dataset所属表
    Private Jadptsiwake As SqlClient.SqlDataAdapter
    Private Jadptsyain As SqlClient.SqlDataAdapter
    Private Jadptgyomu As SqlClient.SqlDataAdapter
    Private Jadptsyozoku As SqlClient.SqlDataAdapter

    ''' <summary>
    ''' The order of steps matters here. The lookup datasets are loaded first because the employee
    ''' loop and the list fills read them. The control arrays and their handlers must exist before
    ''' FormLoad, because SFormDispW writes into every row control.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。
        '科目事業入力用インスタンス生成
        jtblsyain = New Class事業
        jtblgyomu = New Class事業
        jtblsyozoku = New Class事業
        '入力用仕訳テーブル事業入力用インスタンス生成
        jdssiwake = New Dataset入力用仕訳伝票
        Jdssyain = New Dataset社員表
        Jdsgyomu = New Dataset業務表
        Jdssyozoku = New Dataset所属表
        'アダプタ－インスタンス生成
        Jadptsiwake = New SqlClient.SqlDataAdapter
        Jadptsyain = New SqlClient.SqlDataAdapter
        Jadptgyomu = New SqlClient.SqlDataAdapter
        Jadptsyozoku = New SqlClient.SqlDataAdapter
        ' Gives wDataSet a value before FormLoad runs. SInitBufW replaces it with the SgetDS11
        ' result in each of the four known modes.
        wDataSet = New DataSet
        ' Each loader returns 0 on success. The 業務 and 所属 loaders run only after the employee load
        ' has succeeded. A failure only shows a message, so the form still opens with whatever the
        ' datasets hold.
        If JinitDBS(kaisyaNO, jdssiwake, Jadptsiwake) = 0 Then
            'setting社員data
            If Jinitsyain(kaisyaNO, jtblsyain, Jdssyain, Jadptsyain) = 0 Then
                If Jinitgyomu(kaisyaNO, jtblgyomu, Jdsgyomu, Jadptgyomu) <> 0 Then
                    MsgBox("業務init error")
                End If
                If Jinitsyozoku(kaisyaNO, jtblsyozoku, Jdssyozoku, Jadptsyozoku) <> 0 Then
                    MsgBox("所属init error")
                End If
            Else
                MsgBox("社員init error")
            End If
        Else
            MsgBox("JinitDBS error")
        End If

        '入力社員
        Dim jForm入力社員 As Form入力者
        ' wint入力社員 stays negative while the entering employee is unresolved. A value of 0 means a
        ' name was found and 1 means the dialog was left with the fallback code; either value ends
        ' the loop. A code that has no name keeps the loop asking.
        Dim wint入力社員 As Integer = -1
        Do While wint入力社員 < 0
            ' When kaisyaNO is empty no dialog is shown: the fixed code is used, and CUser stands
            ' in when that code has no name.
            If kaisyaNO = "" Then
                入力者コード = "001"
                入力者名 = Function社員名(入力者コード, kaisyaNO, Jdssyain)
                If 入力者名 = "" Then
                    入力者名 = CUser
                End If
                wint入力社員 = 0
            Else
                ' With no code held yet, the dialog is shown modally. The name is then looked up
                ' from 入力者コード as it stands once the dialog has closed.
                If IsNothing(入力者コード) Then
                    jForm入力社員 = New Form入力者
                    jForm入力社員.入力者.Text = 入力者コード
                    jForm入力社員.ShowDialog(Me)
                    Try 'IDが入力された
                        ' When st is not 0, the fallback code is taken and 入力者名 is left as it was;
                        ' the value 1 ends the loop.
                        If jForm入力社員.st = 0 Then
                            入力者名 = Function社員名(入力者コード, kaisyaNO, Jdssyain)
                            If 入力者名 <> "" Then
                                wint入力社員 = 0
                            Else
                                wint入力社員 = -1
                                ' The code is kept, so the next pass shows the dialog again for
                                ' the user to fix it.
                                MsgBox("社員コードの登録をお願いします")
                            End If
                        Else
                            入力者コード = "001"
                            wint入力社員 = 1
                        End If
                    Catch ex As Exception   'IDが入力されなかった
                        wint入力社員 = -1
                    End Try
                    ' The dialog is closed and released on every pass, so each retry builds a
                    ' fresh instance.
                    jForm入力社員.Close()
                    jForm入力社員 = Nothing
                Else
                    ' A code already held is accepted without the dialog only while it has a name
                    ' and its looked-up name still equals 入力者名; an unknown code is asked again.
                    If 入力者名 <> "" And 入力者名 = Function社員名(入力者コード, kaisyaNO, Jdssyain) Then
                        wint入力社員 = 0
                    Else
                        jForm入力社員 = New Form入力者
                        jForm入力社員.入力者.Text = 入力者コード
                        jForm入力社員.ShowDialog(Me)
                        Try 'IDが入力された
                            If jForm入力社員.st = 0 Then
                                入力者名 = Function社員名(入力者コード, kaisyaNO, Jdssyain)
                                If 入力者名 <> "" Then
                                    wint入力社員 = 0
                                Else
                                    wint入力社員 = -1
                                    MsgBox("社員コードの登録をお願いします")
                                End If
                            Else
                                入力者コード = "001"
                                wint入力社員 = 1
                            End If
                        Catch ex As Exception
                            wint入力社員 = -1
                        End Try
                        jForm入力社員.Close()
                        jForm入力社員 = Nothing
                    End If
                End If
            End If
        Loop
        Dim wint As Integer
        Try
            ' The first row whose 業務ID is empty ends the list, so rows after it are never offered.
            ' Any exception, such as a missing table, ends the fill silently and keeps the items
            ' added so far.
            For wint = 0 To Jdsgyomu.Tables("業務表" + kaisyaNO).Rows.Count - 1
                If Jdsgyomu.Tables("業務表" + kaisyaNO).Rows(wint)("業務ID") = "" Then Exit For
                List業務ID.Items.Add(Jdsgyomu.Tables("業務表" + kaisyaNO).Rows(wint)("業務ID").ToString)
            Next wint
        Catch ex As Exception
        End Try
        Try
            For wint = 0 To Jdssyozoku.Tables("所属表" + kaisyaNO).Rows.Count - 1
                If Jdssyozoku.Tables("所属表" + kaisyaNO).Rows(wint)("所属ID") = "" Then Exit For
                ' Unlike the 業務 list, which stores strings, this list stores the raw cell values.
                ' SFormDispW compares both lists through CStr.
                List所属ID.Items.Add(Jdssyozoku.Tables("所属表" + kaisyaNO).Rows(wint)("所属ID"))
            Next wint
        Catch ex As Exception
        End Try
        ' The grid stays unbound until FormLoad binds it to wDataSet.
        DataGrid選択仕訳伝票.DataSource = Nothing
        Dim wintj As Integer   'カウンタ
        ' Rows 0-2 go in the left column and rows 3-5 in a column 480 px further right. For
        ' example, for wintj = 4, Int(4/3) = 1 gives kID.Left = 500, and 4 Mod 3 = 1 puts the
        ' control on the second line. Within a column the five controls sit at offsets 20, 80,
        ' 120, 215 and 370 with widths 60, 40, 95, 155 and 110, so each row ends at 480.
        For wintj = 0 To 5
            kID(wintj) = New TextBox
            kpID(wintj) = New TextBox
            but(wintj) = New Button
            kname(wintj) = New TextBox
            kingaku(wintj) = New TextBox
            kID(wintj).Parent = Me
            kpID(wintj).Parent = Me
            but(wintj).Parent = Me
            kname(wintj).Parent = Me
            kingaku(wintj).Parent = Me
            With kID(wintj)
                .Width = 60
                .Font = New Font("Arial", 14)
                .Left = Int(wintj / 3) * 480 + 20
                .Top = (wintj Mod 3) * (kID(wintj).Height + 20) + 150
                .ImeMode = System.Windows.Forms.ImeMode.Off
                .Text = ""
                .Tag = wintj
            End With
            With kpID(wintj)
                .Width = 40
                .Font = New Font("Arial", 14)
                .Left = Int(wintj / 3) * 480 + 80
                .Top = (wintj Mod 3) * (kpID(wintj).Height + 20) + 150
                .ImeMode = System.Windows.Forms.ImeMode.Off
                .Text = ""
                .Tag = wintj
            End With
            With but(wintj)
                .Width = 95
                .Height = 40
                .Left = Int(wintj / 3) * 480 + 120
                ' Buttons step 45 px per line (40 high plus 5), while the text boxes step by their
                ' font-driven height plus 20, so the two stacks are spaced independently.
                .Top = (wintj Mod 3) * (but(wintj).Height + 5) + 150
                .Text = "科目検索"
                .Tag = wintj
            End With
            ' No handler is attached to the name box, so text typed into it never reaches
            ' Wrecs科目名.
            With kname(wintj)
                .Width = 155
                .Font = New Font("Arial", 14)
                .BackColor = Color.FromName("controllight")
                .Left = Int(wintj / 3) * 480 + 215
                .Top = (wintj Mod 3) * (kname(wintj).Height + 20) + 150
                .Text = ""
                .Tag = wintj
            End With
            With kingaku(wintj)
                .Width = 110
                .Font = New Font("Arial", 14)
                .Top = (wintj Mod 3) * (kingaku(wintj).Height + 20) + 150
                .Left = Int(wintj / 3) * 480 + 370
                .ImeMode = System.Windows.Forms.ImeMode.Off
                .TextAlign = HorizontalAlignment.Right
                .Text = "0"
                .Tag = wintj
            End With
            ' The initial texts above are set before AddHandler runs. They therefore fire no
            ' handler and leave Wrecs and the totals untouched until FormLoad displays the buffer.
            AddHandler kID(wintj).TextChanged, AddressOf textboxkid_textchanged
            AddHandler kpID(wintj).TextChanged, AddressOf textboxkpid_textchanged
            AddHandler but(wintj).Click, AddressOf button_click
            AddHandler kingaku(wintj).TextChanged, AddressOf textboxkin_textchanged
        Next wintj
        ' FormLoad must come after the arrays and handlers exist. SFormDispW writes every row
        ' control and relies on the handlers to copy the values back and to total the amounts.
        FormLoad()
    End Sub

    ''' <summary>
    ''' A row with either ID blank opens Form科目検索 modelessly and disables this form, after recording
    ''' the form in sForm仕訳. A row with both IDs looks the name up directly. A blank result means
    ''' the pair matched nothing, and the user is asked to clear the ID and search instead.
    ''' </summary>
    Private Sub button_click(ByVal sender As Object, ByVal e As System.EventArgs)
        '科目検索ボタンクリック時処理
        Dim but As Button = CType(sender, Button)
        sidx = CInt(but.Tag)
        If Trim(Wrecs科目ID(sidx)) = "" Or Trim(Wrecs補助科目ID(sidx)) = "" Then    'IDが空白の場合の処理
            sForm仕訳 = Me
            Dim F科目検索 As New Form科目検索
            F科目検索.科目ID.Text = Wrecs科目ID(sidx)
            F科目検索.補助科目ID.Text = Wrecs補助科目ID(sidx)
            F科目検索.Show()
            sForm仕訳.Enabled = False
        Else   'ID指定があり科目文書が空白でない場合の処理
            Wrecs科目名(sidx) = Function科目名(Wrecs科目ID(sidx), Wrecs補助科目ID(sidx))
            If Trim(Wrecs科目名(sidx)) = "" Then
                MsgBox("科目IDを空白にして科目検索を再度行ってください")
            Else
                ' Writing the IDs back into kID and kpID fires their handlers, which store the
                ' trimmed text in Wrecs again.
                kID(sidx).Text = Wrecs科目ID(sidx)
                kpID(sidx).Text = Wrecs補助科目ID(sidx)
                kname(sidx).Text = Wrecs科目名(sidx)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A SelectedIndex outside the item range, such as the -1 that SFormDispW sets when nothing
    ''' matches, clears both the ID and the name instead of keeping the previous values in Wrecs.
    ''' </summary>
    Private Sub List所属ID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List所属ID.SelectedIndexChanged
        '所属ID選択時処理
        If List所属ID.SelectedIndex < 0 Or List所属ID.SelectedIndex >= List所属ID.Items.Count Then   '初期化の場合の処理
            Wrecs所属ID = ""
            Wrecs所属名 = ""
        Else    '所属IDが選択された時の処理
            ' Option Strict Off lets the selected item convert to the String ID implicitly.
            Wrecs所属ID = List所属ID.SelectedItem
            Wrecs所属名 = Function所属名(Wrecs所属ID, kaisyaNO, Jdssyozoku)
        End If
        所属名.Text = Wrecs所属名
    End Sub

    ''' <summary>
    ''' Same rule as the 所属 list: an index of -1 clears the buffered 業務 pair, and a real selection
    ''' re-reads the name from Jdsgyomu.
    ''' </summary>
    Private Sub List業務ID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List業務ID.SelectedIndexChanged
        '業務ID選択時処理
        If List業務ID.SelectedIndex < 0 Or List業務ID.SelectedIndex >= List業務ID.Items.Count Then   '初期化の場合の処理
            Wrecs業務ID = ""
            Wrecs業務名 = ""
        Else    '業務IDが選択された時の処理
            Wrecs業務ID = List業務ID.SelectedItem
            Wrecs業務名 = Function業務名(Wrecs業務ID, kaisyaNO, Jdsgyomu)
        End If
        業務名.Text = Wrecs業務名
    End Sub

    ''' <summary>
    ''' Copies the Wrecs buffer into the controls. When a control's text actually changes, its
    ''' TextChanged handler writes back into Wrecs, so the order matters. Setting 日付 can rebuild
    ''' wDataSet in the entry modes; Wrecs仕訳ID is kept across it in every mode. Setting 社員ID
    ''' reformats and re-looks-up the employee. Both happen before 仕訳ID and 社員名 are written.
    ''' </summary>
    Public Sub SFormDispW()
        '画面の表示・更新処理
        '伝票NO
        伝票NO.Text = CStr(Wrecs伝票NO)
        '仕訳日付
        ' 日付_TextChanged clears the ID in the change modes, so the ID shown here is kept across it.
        Dim w仕訳ID As String = Wrecs仕訳ID
        日付.Text = CStr(Wrecs日付)
        Wrecs仕訳ID = w仕訳ID
        '仕訳ID
        仕訳ID.Text = Wrecs仕訳ID
        '社員コード
        社員ID.Text = Wrecs社員ID
        '社員名
        社員名.Text = Wrecs社員名
        '所属ID,業務ID
        '素材の値を参照してTextboxkidと、kname配列に科目IDと名前をセット
        kID(0).Text = Wrecs科目ID(0)
        kpID(0).Text = Wrecs補助科目ID(0)
        kname(0).Text = Wrecs科目名(0)
        ' Showing each amount is what refreshes the totals. The kingaku handler parses the text
        ' back into Wrecs金額 and recomputes the debit sum for rows 0-2 or the credit sum for rows
        ' 3-5. A value equal to the box's current text fires nothing, so the totals then stay as
        ' they were.
        kingaku(0).Text = CStr(Wrecs金額(0))

        kID(1).Text = Wrecs科目ID(1)
        kpID(1).Text = Wrecs補助科目ID(1)
        kname(1).Text = Wrecs科目名(1)
        kingaku(1).Text = CStr(Wrecs金額(1))

        kID(2).Text = Wrecs科目ID(2)
        kpID(2).Text = Wrecs補助科目ID(2)
        kname(2).Text = Wrecs科目名(2)
        kingaku(2).Text = CStr(Wrecs金額(2))

        kID(3).Text = Wrecs科目ID(3)
        kpID(3).Text = Wrecs補助科目ID(3)
        kname(3).Text = Wrecs科目名(3)
        kingaku(3).Text = CStr(Wrecs金額(3))

        kID(4).Text = Wrecs科目ID(4)
        kpID(4).Text = Wrecs補助科目ID(4)
        kname(4).Text = Wrecs科目名(4)
        kingaku(4).Text = CStr(Wrecs金額(4))

        kID(5).Text = Wrecs科目ID(5)
        kpID(5).Text = Wrecs補助科目ID(5)
        kname(5).Text = Wrecs科目名(5)
        kingaku(5).Text = CStr(Wrecs金額(5))

        備考.Text = Wrecs備考
        '記入日付
        記入日付.Text = CStr(Wrecs記入日付)
        'RecordID
        CheckBoxRecordID.Checked = CBool(WrecsRecordID)
        ' CBool turns the "0"/"1" text into the check state. Setting Checked from code raises no
        ' Click event, so WrecsRecordID is not rewritten here.
        Dim wint As Integer
        ' Selecting the matching item fires List所属ID_SelectedIndexChanged, which re-reads the ID
        ' and looks the name up again before the label is set. With no match, the last pass sets
        ' the index to -1; if that changes the index, the handler clears Wrecs所属ID and Wrecs所属名,
        ' so an ID missing from the list does not survive a redisplay. An empty list runs no pass
        ' and changes nothing.
        For wint = 0 To List所属ID.Items.Count - 1
            If CStr(List所属ID.Items(wint)) = Wrecs所属ID Then
                List所属ID.SelectedIndex = wint
                所属名.Text = Wrecs所属名
                Exit For
            Else
                If wint = List所属ID.Items.Count - 1 Then
                    List所属ID.SelectedIndex = -1
                    所属名.Text = ""
                End If
            End If
        Next wint
        ' Same matching as for 所属 above; a 業務ID not in the list is cleared from Wrecs whenever the
        ' selection actually moves to -1.
        For wint = 0 To List業務ID.Items.Count - 1
            If CStr(List業務ID.Items(wint)) = Wrecs業務ID Then
                List業務ID.SelectedIndex = wint
                業務名.Text = Wrecs業務名
                Exit For
            Else
                If wint = List業務ID.Items.Count - 1 Then
                    List業務ID.SelectedIndex = -1
                    業務名.Text = ""
                End If
            End If
        Next wint
        '画面の更新を行う
        Cursor.Show()
        ' Re-highlights the current grid row after the refresh. This is skipped when the grid has
        ' no current row (-1) or no rows; Mono reports row 0 for an empty grid.
        If DataGrid選択仕訳伝票.CurrentRowIndex >= 0 AndAlso S一覧件数(DataGrid選択仕訳伝票) > 0 Then
            DataGrid選択仕訳伝票.Select(DataGrid選択仕訳伝票.CurrentRowIndex)
            DataGrid選択仕訳伝票.SelectionForeColor = Color.Aqua
        End If
    End Sub

    ''' <summary>
    ''' Fills only the Wrecs buffer and wDataSet for the current 処理フラグ; callers then run SFormDispW
    ''' and rebind the grid. The entry modes take a fresh slip number and ID. The change modes set
    ''' the number to 0 and clear the ID, so a slip must be picked from the grid first. An unknown
    ''' 処理フラグ leaves the buffer as it is.
    ''' </summary>
    Public Sub SInitBufW()
        '新しい伝票データの作成の場合
        'テキストボックスにデータの初期化・設定処理 
        'フォームなどオブジェクトの表示初期化処理
        'プログラム定義変数の初期化処理
        Select Case 処理フラグ
            ' For a new daily slip, the ID comes from SgetID with dailyflg, and wDataSet is loaded
            ' by SgetDS11 with the 仕訳ID field, the date in yyyyMMdd form and the same flag.
            Case "新規入力"
                Wrecs伝票NO = CInt(SgetNO())
                Wrecs日付 = dt
                Wrecs仕訳ID = SgetID(Wrecs日付, dailyflg)
                Dim wds As String = Format(Wrecs日付, "yyyyMMdd")
                wDataSet = SgetDS11("仕訳ID", wds, dailyflg)
                Wrecs社員ID = 入力者コード
                Wrecs社員名 = 入力者名
                Wrecs所属ID = ""
                Wrecs所属名 = ""
                Wrecs業務ID = ""
                Wrecs業務名 = ""
                Dim wintj As Integer
                For wintj = 0 To 5
                    Wrecs科目ID(wintj) = ""
                    Wrecs補助科目ID(wintj) = ""
                    Wrecs科目名(wintj) = ""
                    Wrecs金額(wintj) = 0
                Next wintj
                Wrecs備考 = ""
                Wrecs記入日付 = Today()
                WrecsRecordID = "0"
            ' The date and slip list are prepared as for new entry, but no number or ID is taken,
            ' because the grid pick supplies them.
            Case "変更"
                Wrecs伝票NO = 0
                Wrecs日付 = dt
                Wrecs仕訳ID = ""  '一度伝票検索するのでクリアー
                Dim wds As String = Format(Wrecs日付, "yyyyMMdd")
                wDataSet = SgetDS11("仕訳ID", wds, dailyflg)
                Wrecs社員ID = 入力者コード
                Wrecs社員名 = 入力者名
                Wrecs所属ID = ""
                Wrecs所属名 = ""
                Wrecs業務ID = ""
                Wrecs業務名 = ""
                Dim wintj As Integer
                For wintj = 0 To 5
                    Wrecs科目ID(wintj) = ""
                    Wrecs補助科目ID(wintj) = ""
                    Wrecs科目名(wintj) = ""
                    Wrecs金額(wintj) = 0
                Next wintj
                Wrecs備考 = ""
                Wrecs記入日付 = Today()
                WrecsRecordID = "0"
            ' A closing slip uses dateend and kessanflg instead of dt and dailyflg. The 業務 pair is
            ' fixed, which is why FormLoad disables 業務名 in this mode.
            Case "決算入力"
                Wrecs伝票NO = CInt(SgetNO())
                Wrecs日付 = dateend
                Wrecs仕訳ID = SgetID(dateend, kessanflg)
                Dim wds As String = Format(Wrecs日付, "yyyyMMdd")
                wDataSet = SgetDS11("仕訳ID", wds, kessanflg)
                Wrecs社員ID = 入力者コード
                Wrecs社員名 = 入力者名
                Wrecs所属ID = ""
                Wrecs所属名 = ""
                Wrecs業務ID = "YS"
                Wrecs業務名 = "決算処理"
                Dim wintj As Integer
                For wintj = 0 To 5
                    Wrecs科目ID(wintj) = ""
                    Wrecs補助科目ID(wintj) = ""
                    Wrecs科目名(wintj) = ""
                    Wrecs金額(wintj) = 0
                Next wintj
                Wrecs備考 = ""
                Wrecs記入日付 = Today()
                WrecsRecordID = "0"
            ' 所属名 and 業務名 are not set in this mode. They keep their earlier values until
            ' SFormDispW's list matching or the selection handlers replace them.
            Case "決算変更"
                Wrecs伝票NO = 0
                Wrecs日付 = dateend
                Wrecs仕訳ID = "" '一度伝票検索するのでクリアー
                Dim wds As String = Format(Wrecs日付, "yyyyMMdd")
                wDataSet = SgetDS11("仕訳ID", wds, kessanflg)
                Wrecs社員ID = 入力者コード
                Wrecs社員名 = 入力者名
                Wrecs所属ID = "A0"
                Wrecs業務ID = "YS"
                Dim wintj As Integer
                For wintj = 0 To 5
                    Wrecs科目ID(wintj) = ""
                    Wrecs補助科目ID(wintj) = ""
                    Wrecs科目名(wintj) = ""
                    Wrecs金額(wintj) = 0
                Next wintj
                Wrecs備考 = ""
                Wrecs記入日付 = Today()
                WrecsRecordID = "0"
        End Select
    End Sub

    ''' <summary>
    ''' Each value is sent as a named SqlParameter whose type is inferred from the value. Nothing
    ''' becomes an empty string, so every placeholder in the statement receives a value.
    ''' </summary>
    Private Sub SAddParam(ByVal argcmd As SqlClient.SqlCommand, ByVal argname As String, ByVal argvalue As Object)
        'SQLパラメータ追加（Nothingは空文字とする）
        If argvalue Is Nothing Then argvalue = ""
        argcmd.Parameters.Add(New SqlClient.SqlParameter(argname, argvalue))
    End Sub

    Private Sub SAddInsertParams(ByVal argcmd As SqlClient.SqlCommand, ByVal parID As String)
        'レコード挿入処理パラメータ設定
        SAddParam(argcmd, "@date", CStr(Wrecs日付))
        SAddParam(argcmd, "@id", parID)
        SAddParam(argcmd, "@member", Wrecs社員ID)
        SAddParam(argcmd, "@section", Wrecs所属ID)
        SAddParam(argcmd, "@work", Wrecs業務ID)
        Dim wintj As Integer
        For wintj = 0 To 5
            SAddParam(argcmd, "@kid" & CStr(wintj), Wrecs科目ID(wintj))
            SAddParam(argcmd, "@kpid" & CStr(wintj), Wrecs補助科目ID(wintj))
            SAddParam(argcmd, "@amount" & CStr(wintj), Wrecs金額(wintj))
        Next wintj
        SAddParam(argcmd, "@note", Wrecs備考)
        SAddParam(argcmd, "@entrydate", CStr(Wrecs記入日付))
        SAddParam(argcmd, "@recordid", WrecsRecordID)
    End Sub

    ''' <summary>
    ''' Opens its own connection from wConnectionString and closes it on each path that returns. It
    ''' returns -1 if the INSERT fails or the reload into Sds fails, and 0 otherwise, even when the
    ''' final refresh of argds fails. That refresh reloads the full table through argadpt on Sconn,
    ''' so DataGrid選択仕訳伝票_Click can find the new row.
    ''' </summary>
    Public Function SAactinsert(ByVal parID As String, ByVal argNO As String, ByVal argds As DataSet, ByVal argadpt As SqlClient.SqlDataAdapter) As Integer
        Dim Fadapter As SqlClient.SqlDataAdapter
        Dim Fcommand As SqlClient.SqlCommand
        Dim Fconnection As New SqlClient.SqlConnection()
        Fconnection.ConnectionString = wConnectionString
        Fconnection.Open()
        ' The table name is the fixed prefix with argNO appended, so each argNO value selects its
        ' own table. All 26 values are passed as parameters.
        Dim strSQL As String
        'レコード挿入処理SQL文作成
        strSQL = "INSERT INTO 入力用仕訳伝票" & argNO & "(日付,仕訳ID,社員ID,所属ID,業務ID," & _
                                                    "借方勘定科目ID1,借方勘定科目補助ID1,借方金額1," & _
                                                    "借方勘定科目ID2,借方勘定科目補助ID2,借方金額2," & _
                                                    "借方勘定科目ID3,借方勘定科目補助ID3,借方金額3," & _
                                                    "貸方勘定科目ID1,貸方勘定科目補助ID1,貸方金額1," & _
                                                    "貸方勘定科目ID2,貸方勘定科目補助ID2,貸方金額2," & _
                                                    "貸方勘定科目ID3,貸方勘定科目補助ID3,貸方金額3," & _
                                                    "備考,記入日,RecordID) " & _
                                            "VALUES(@date,@id,@member,@section,@work," & _
                                                    "@kid0,@kpid0,@amount0," & _
                                                    "@kid1,@kpid1,@amount1," & _
                                                    "@kid2,@kpid2,@amount2," & _
                                                    "@kid3,@kpid3,@amount3," & _
                                                    "@kid4,@kpid4,@amount4," & _
                                                    "@kid5,@kpid5,@amount5," & _
                                                    "@note,@entrydate,@recordid) "
        Try
            'レコード挿入
            Fcommand = New SqlClient.SqlCommand(strSQL)
            Fcommand.Connection = Fconnection
            Fcommand.CommandType = CommandType.Text
            Fcommand.CommandText = strSQL
            SAddInsertParams(Fcommand, parID)
            Fcommand.ExecuteNonQuery()   '入力したレコードデータの取り出し
        Catch ex As Exception
            Fcommand.Dispose()
            Fcommand = Nothing
            Fconnection.Close()
            Fconnection = Nothing
            Return -1
        Finally
            If Not Fcommand Is Nothing Then Fcommand.Dispose()
            Fcommand = Nothing
        End Try
        'dataset1に対する処理
        strSQL = "SELECT * FROM 入力用仕訳伝票" & argNO & " WHERE 仕訳ID=@id "
        Try
            Fadapter = New SqlClient.SqlDataAdapter()
            Fadapter.SelectCommand = New SqlClient.SqlCommand()
            Fadapter.SelectCommand.CommandType = CommandType.Text
            Fadapter.SelectCommand.CommandText = strSQL
            Fadapter.SelectCommand.Connection = Fconnection
            SAddParam(Fadapter.SelectCommand, "@id", parID)
            ' Fills a table named 新規入力済み仕訳伝票 in Sds with the row just written; any error here is
            ' ignored.
            Fadapter.Fill(Sds, "新規入力済み仕訳伝票")
        Catch ex As Exception
        End Try
        strSQL = "SELECT * FROM 入力用仕訳伝票" & argNO
        Try
            Fadapter.SelectCommand.CommandText = strSQL
            ' Clear empties every table in Sds, including the one filled just above, before the
            ' whole slip table is loaded under 仕訳伝票 plus argNO.
            Sds.Clear()
            Fadapter.Fill(Sds, "仕訳伝票" & argNO)
        Catch ex As Exception
            Fadapter.Dispose()
            Fadapter = Nothing
            Fconnection.Close()
            Fconnection = Nothing
            Return -1
        Finally
            If Not Fadapter Is Nothing Then Fadapter.Dispose()
            Fadapter = Nothing
        End Try
        Fconnection.Close()
        Fconnection = Nothing
        Try
            ' argadpt gets a SelectCommand only for this fill. Fill opens and closes Sconn itself
            ' when the connection is closed, and the Finally block detaches the command again.
            argadpt.SelectCommand = New SqlClient.SqlCommand
            argadpt.SelectCommand.CommandType = CommandType.Text
            argadpt.SelectCommand.CommandText = strSQL
            argadpt.SelectCommand.Connection = Sconn
            argds.Clear()
            argadpt.Fill(argds, "仕訳伝票" & argNO)
        Catch ex As Exception
            'データセットの内容は変わらない
        Finally
            argadpt.SelectCommand = Nothing
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Keeps two earlier versions of a slip by shifting IDs before inserting the edited one. The
    ''' row under wID2 is deleted, wID1 becomes wID2, parID becomes wID1, and the buffer is inserted
    ''' under parID. For example, with ID X and suffixes s1 and s2, the rows X, Xs1 and Xs2 become
    ''' the new X, the old X as Xs1 and the old Xs1 as Xs2.
    ''' </summary>
    Public Function SAactupdate(ByVal parID As String, ByVal argNO As String, ByVal argds As DataSet, ByVal argadpt As SqlClient.SqlDataAdapter) As Integer
        'レコード更新処理が入力された時の処理
        Dim Fadapter As SqlClient.SqlDataAdapter
        Dim Fconnection As New SqlClient.SqlConnection()
        Fconnection.ConnectionString = wConnectionString
        Fconnection.Open()
        Dim strSQL As String
        ' wID2 and wID1 are the slip ID with pre2flg and pre1flg appended.
        Dim wID2 As String = Trim(parID) & pre2flg
        ' Suffixes go onto the trimmed ID, while the WHERE on @id uses parID as passed.
        Dim wID1 As String = Trim(parID) & pre1flg
        'wID2とぶつかる古い仕訳データは削除を行う
        strSQL = "DELETE FROM 入力用仕訳伝票" & argNO & " WHERE 仕訳ID=@id2 "
        Dim Fcommand As SqlClient.SqlCommand
        ' The first three statements swallow their own exceptions. A failed insert returns -1
        ' after putting the current row back; otherwise 0 is returned whenever the reload succeeds.
        Try
            Fcommand = New SqlClient.SqlCommand(strSQL)
            Fcommand.Connection = Fconnection
            Fcommand.CommandType = CommandType.Text
            Fcommand.CommandText = strSQL
            SAddParam(Fcommand, "@id2", wID2)
            Fcommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' The renames run from the oldest version to the newest, so each target ID is free when it
        ' is written. Renaming parID to wID1 first would leave two rows under wID1, and the next
        ' statement would then move both of them to wID2.
        strSQL = "UPDATE 入力用仕訳伝票" & argNO & " SET 仕訳ID=@id2 WHERE 仕訳ID=@id1 "
        Try
            Fcommand = New SqlClient.SqlCommand(strSQL)
            Fcommand.Connection = Fconnection
            Fcommand.CommandType = CommandType.Text
            Fcommand.CommandText = strSQL
            SAddParam(Fcommand, "@id2", wID2)
            SAddParam(Fcommand, "@id1", wID1)
            Fcommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' A rename that matches no row changes nothing and raises no error, so a slip with no
        ' earlier versions goes through the same steps.
        strSQL = "UPDATE 入力用仕訳伝票" & argNO & " SET 仕訳ID=@id1 WHERE 仕訳ID=@id "
        Try
            Fcommand = New SqlClient.SqlCommand(strSQL)
            Fcommand.Connection = Fconnection
            Fcommand.CommandType = CommandType.Text
            Fcommand.CommandText = strSQL
            SAddParam(Fcommand, "@id1", wID1)
            SAddParam(Fcommand, "@id", parID)
            Fcommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        'レコード挿入処理SQL文作成
        strSQL = "INSERT INTO 入力用仕訳伝票" & argNO & "(日付,仕訳ID,社員ID,所属ID,業務ID," & _
                                                    "借方勘定科目ID1,借方勘定科目補助ID1,借方金額1," & _
                                                    "借方勘定科目ID2,借方勘定科目補助ID2,借方金額2," & _
                                                    "借方勘定科目ID3,借方勘定科目補助ID3,借方金額3," & _
                                                    "貸方勘定科目ID1,貸方勘定科目補助ID1,貸方金額1," & _
                                                    "貸方勘定科目ID2,貸方勘定科目補助ID2,貸方金額2," & _
                                                    "貸方勘定科目ID3,貸方勘定科目補助ID3,貸方金額3," & _
                                                    "備考,記入日,RecordID) " & _
                                            "VALUES(@date,@id,@member,@section,@work," & _
                                                    "@kid0,@kpid0,@amount0," & _
                                                    "@kid1,@kpid1,@amount1," & _
                                                    "@kid2,@kpid2,@amount2," & _
                                                    "@kid3,@kpid3,@amount3," & _
                                                    "@kid4,@kpid4,@amount4," & _
                                                    "@kid5,@kpid5,@amount5," & _
                                                    "@note,@entrydate,@recordid) "
        Try
            'レコード挿入
            Fcommand = New SqlClient.SqlCommand(strSQL)
            Fcommand.Connection = Fconnection
            Fcommand.CommandType = CommandType.Text
            Fcommand.CommandText = strSQL
            SAddInsertParams(Fcommand, parID)
            Fcommand.ExecuteNonQuery()
        Catch ex As Exception
            ' The current row goes back under parID, so the voucher is not lost, and the caller is
            ' told that nothing was changed.
            Fcommand = New SqlClient.SqlCommand("UPDATE 入力用仕訳伝票" & argNO & " SET 仕訳ID=@id WHERE 仕訳ID=@id1 ", Fconnection)
            SAddParam(Fcommand, "@id", parID)
            SAddParam(Fcommand, "@id1", wID1)
            ' Only the last rename is undone; the delete of wID2 and the move of wID1 to wID2 stay
            ' in effect. An exception from this restoring statement is not caught here.
            Fcommand.ExecuteNonQuery()
            Fconnection.Close()
            Return -1
        End Try
        'dataset1に対する処理
        strSQL = "SELECT * FROM 入力用仕訳伝票" & argNO & " WHERE 仕訳ID LIKE @id + '%' "
        Try
            Fadapter = New SqlClient.SqlDataAdapter()
            Fadapter.SelectCommand = New SqlClient.SqlCommand()
            Fadapter.SelectCommand.CommandType = CommandType.Text
            Fadapter.SelectCommand.CommandText = strSQL
            Fadapter.SelectCommand.Connection = Fconnection
            SAddParam(Fadapter.SelectCommand, "@id", parID)
            Fadapter.Fill(Sds, "更新済み仕訳伝票")
        Catch ex As Exception
        End Try
        strSQL = "SELECT * FROM 入力用仕訳伝票" & argNO
        Try
            Fadapter.SelectCommand.CommandText = strSQL
            Sds.Clear()
            Fadapter.Fill(Sds, "仕訳伝票" & argNO)
        Catch ex As Exception
            ' A failed full reload closes the connection and reports -1, although the insert has
            ' already been committed.
            Fconnection.Close()
            Return -1
        Finally
            Fadapter.Dispose()
            Fadapter = Nothing
        End Try
        Fconnection.Close()
        Fconnection = Nothing
        ' Refreshes jdssiwake exactly as SAactinsert does, so a later grid pick finds the new
        ' version.
        Try
            argadpt.SelectCommand = New SqlClient.SqlCommand
            argadpt.SelectCommand.CommandType = CommandType.Text
            argadpt.SelectCommand.CommandText = strSQL
            argadpt.SelectCommand.Connection = Sconn
            argds.Clear()
            argadpt.Fill(argds, "仕訳伝票" & argNO)
        Catch ex As Exception
        Finally
            argadpt.SelectCommand = Nothing
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Deletes a slip by renaming it. Any earlier row under wID9 is removed, and then the current
    ''' row moves to parID plus deleteflg, so one deleted copy per ID stays in the table; rows under
    ''' the pre1flg and pre2flg suffixes are not touched. It returns -1 only when the rename throws
    ''' or the full reload into Sds fails. A parID that matches no row renames nothing and still
    ''' returns 0.
    ''' </summary>
    Public Function SAactdelete(ByVal parID As String, ByVal argNO As String, ByVal argds As DataSet, ByVal argadpt As SqlClient.SqlDataAdapter) As Integer
        Dim Fadapter As SqlClient.SqlDataAdapter
        Dim Fconnection As New SqlClient.SqlConnection()
        Dim Fcommand As SqlClient.SqlCommand
        Fconnection.ConnectionString = wConnectionString
        Fconnection.Open()
        Dim strSQL As String
        Dim wID9 As String = Trim(parID) & deleteflg
        ' The old deleted copy is removed first so that the rename does not create a second row
        ' under wID9.
        strSQL = "DELETE FROM 入力用仕訳伝票" & argNO & " WHERE 仕訳ID=@id9 "
        Try
            Fcommand = New SqlClient.SqlCommand(strSQL)
            Fcommand.Connection = Fconnection
            Fcommand.CommandType = CommandType.Text
            Fcommand.CommandText = strSQL
            SAddParam(Fcommand, "@id9", wID9)
            Fcommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "UPDATE 入力用仕訳伝票" & argNO & " SET 仕訳ID =@id9 WHERE 仕訳ID=@id "
        Try
            Fcommand = New SqlClient.SqlCommand(strSQL)
            Fcommand.Connection = Fconnection
            Fcommand.CommandType = CommandType.Text
            Fcommand.CommandText = strSQL
            SAddParam(Fcommand, "@id9", wID9)
            SAddParam(Fcommand, "@id", parID)
            Fcommand.ExecuteNonQuery()
        Catch ex As Exception
            Fconnection.Close()
            Fconnection = Nothing
            Return -1
        Finally
            Fcommand.Dispose()
            Fcommand = Nothing
        End Try
        'dataset1に対する処理
        strSQL = "SELECT * FROM 入力用仕訳伝票" & argNO & " WHERE 仕訳ID=@id "
        Try
            Fadapter = New SqlClient.SqlDataAdapter()
            Fadapter.SelectCommand = New SqlClient.SqlCommand()
            Fadapter.SelectCommand.CommandType = CommandType.Text
            Fadapter.SelectCommand.CommandText = strSQL
            Fadapter.SelectCommand.Connection = Fconnection
            SAddParam(Fadapter.SelectCommand, "@id", parID)
            Fadapter.Fill(Sds, "削除済み仕訳伝票")
        Catch ex As Exception
        End Try
        strSQL = "SELECT * FROM 入力用仕訳伝票" & argNO
        Try
            Fadapter.SelectCommand.CommandText = strSQL
            Sds.Clear()
            Fadapter.Fill(Sds, "仕訳伝票" & argNO)
        Catch ex As Exception
            Fconnection.Close()
            Return -1
        Finally
            Fadapter.Dispose()
            Fadapter = Nothing
        End Try
        Fconnection.Close()
        Fconnection = Nothing
        Try
            argadpt.SelectCommand = New SqlClient.SqlCommand
            argadpt.SelectCommand.CommandType = CommandType.Text
            argadpt.SelectCommand.CommandText = strSQL
            argadpt.SelectCommand.Connection = Sconn
            argds.Clear()
            argadpt.Fill(argds, "仕訳伝票" & argNO)
        Catch ex As Exception
        Finally
            argadpt.SelectCommand = Nothing
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Pads the typed number to three digits in Wrecs only: typing 7 stores 007 while the box keeps
    ''' showing 7, and 1234 stays 1234 because the format does not cut digits. Text that CInt
    ''' rejects, including empty text, shows the message and sets Wrecs社員ID to Nothing, which
    ''' Button登録 treats as blank. So clearing the box before typing a new ID already shows the
    ''' message.
    ''' </summary>
    Private Sub 社員ID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles 社員ID.TextChanged
        '社員ID変更時処理
        Try
            Wrecs社員ID = Format(CInt(社員ID.Text), "000")
            Wrecs社員名 = Function社員名(Wrecs社員ID, kaisyaNO, Jdssyain)
            社員名.Text = Wrecs社員名
        Catch ex As Exception
            MsgBox("社員IDは×××（半角３桁の数字）で入力してください")
            Wrecs社員ID = Nothing
            Wrecs社員名 = ""
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every text change, so in the entry modes each keystroke that forms a valid date
    ''' reloads the ID and the slip list. Text that is not a date clears Wrecs仕訳ID, which blocks
    ''' Button登録 until a valid date is entered, and sets Wrecs日付 to the Date default.
    ''' </summary>
    Private Sub 日付_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles 日付.TextChanged
        '仕訳日付が変更された時の処理
        Try
            If IsDate(日付.Text) Then
                Wrecs日付 = CType(日付.Text, DateTime)
                Select Case 処理フラグ
                    Case "新規入力"
                        ' A new daily slip takes a fresh ID for the new date, and the grid is
                        ' rebound to that day's slips, or unbound when SgetDS11 returns Nothing.
                        Wrecs仕訳ID = SgetID(Wrecs日付, dailyflg)

                        仕訳ID.Text = Wrecs仕訳ID
                        Dim wds As String = Format(Wrecs日付, "yyyyMMdd")
                        wDataSet = SgetDS11("仕訳ID", wds, dailyflg)
                        If wDataSet Is Nothing Then
                            DataGrid選択仕訳伝票.SetDataBinding(Nothing, Nothing)
                        Else
                            DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
                        End If
                    Case "変更"
                        ' A slip picked earlier belongs to the old date, so its ID is dropped and
                        ' must be picked again.
                        Wrecs仕訳ID = ""
                        仕訳ID.Text = Wrecs仕訳ID
                    Case "決算入力"
                        ' In 決算入力, nothing is rebuilt while the ID already belongs to the typed date.
                        If Microsoft.VisualBasic.Left(Wrecs仕訳ID, 8) = Format(Wrecs日付, "yyyyMMdd") Then
                            Exit Sub
                        End If
                        Wrecs仕訳ID = SgetID(Wrecs日付, kessanflg)
                        仕訳ID.Text = Wrecs仕訳ID
                        Dim wds As String = Format(Wrecs日付, "yyyyMMdd")
                        wDataSet = SgetDS11("仕訳ID", wds, kessanflg)
                        If wDataSet Is Nothing Then
                            DataGrid選択仕訳伝票.SetDataBinding(Nothing, Nothing)
                        Else
                            DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
                        End If
                    Case "決算変更"
                        Wrecs仕訳ID = ""
                        仕訳ID.Text = Wrecs仕訳ID
                    Case Else
                        Wrecs仕訳ID = ""
                        仕訳ID.Text = Wrecs仕訳ID
                End Select
            Else
                Wrecs日付 = Nothing
                Wrecs仕訳ID = ""
            End If
        Catch ex As Exception
            Wrecs日付 = Nothing
            Wrecs仕訳ID = ""
        End Try
    End Sub

    ''' <summary>
    ''' Re-enables sFormMENUE before closing this form.
    ''' </summary>
    Private Sub Button終了_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button終了.Click
        sFormMENUE.Enabled = True           'メニュー画面のTRUE
        Me.Close()                          '仕訳入力画面を閉じる
    End Sub

    ''' <summary>
    ''' Empty text stores 0. Text that CInt cannot convert, such as letters, also stores 0 through
    ''' the Catch, while the box keeps showing what was typed. Only the side of the changed row is
    ''' summed again: with rows 0-2 at 1000, 500 and 0, editing row 1 sets 借方合計 to 1500 and leaves
    ''' 貸方合計 alone.
    ''' </summary>
    Private Sub textboxkin_textchanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '金額テキストボックス　文字定常時処理
        Try
            Dim wtxt As TextBox = CType(sender, TextBox)
            sidx = CInt(wtxt.Tag)
            If IsDBNull(kingaku(sidx).Text) Or Trim(kingaku(sidx).Text) = "" Then
                Wrecs金額(sidx) = 0
            Else
                Wrecs金額(sidx) = CInt(kingaku(sidx).Text)
            End If
        Catch ex As Exception
            Wrecs金額(sidx) = 0
        End Try

        '1～3番目までが借方　4～6番目が貸方とする
        If sidx < 3 Then
            Wrecs借方合計 = Wrecs金額(0) + Wrecs金額(1) + Wrecs金額(2)
            借方合計金額.Text = CStr(Wrecs借方合計)
        Else
            Wrecs貸方合計 = Wrecs金額(3) + Wrecs金額(4) + Wrecs金額(5)
            貸方合計金額.Text = CStr(Wrecs貸方合計)
        End If
    End Sub

    ''' <summary>
    ''' Only the ID is stored. kname and Wrecs科目名 keep the earlier name until button_click looks it
    ''' up again.
    ''' </summary>
    Private Sub textboxkid_textchanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '科目コードテキストボックス文字変更時処理
        Try
            Dim wtxt As TextBox = CType(sender, TextBox)
            sidx = CInt(wtxt.Tag)
            Wrecs科目ID(sidx) = Trim(kID(sidx).Text)
        Catch ex As Exception
            Wrecs科目ID(sidx) = ""
        End Try
    End Sub

    ''' <summary>
    ''' Same rule for the sub-ID: the stored name is not refreshed until button_click runs.
    ''' </summary>
    Private Sub textboxkpid_textchanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '科目コードテキストボックス文字変更時処理
        Try
            Dim wtxt As TextBox = CType(sender, TextBox)
            sidx = CInt(wtxt.Tag)
            Wrecs補助科目ID(sidx) = Trim(kpID(sidx).Text)
        Catch ex As Exception
            Wrecs補助科目ID(sidx) = ""
        End Try
    End Sub

    ''' <summary>
    ''' Registers only a complete, balanced slip. A blank ID or employee, a zero total on either
    ''' side, or unequal totals stop it. Unequal totals get the balance message (for example 1500
    ''' against 1000); balanced totals with something missing, including 0 against 0, get the other
    ''' message. On success the buffer is re-initialised for the mode, shown again and the grid
    ''' rebound; on failure the entered values stay on screen.
    ''' </summary>
    Private Sub Button登録_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button登録.Click
        '登録ボタンクリック時処理
        If Wrecs仕訳ID = "" Or Wrecs社員ID = "" Or Wrecs借方合計 = 0 Or Wrecs貸方合計 = 0 Or Wrecs借方合計 <> Wrecs貸方合計 Then
            If Wrecs借方合計 <> Wrecs貸方合計 Then
                MsgBox("貸方合計金額と借方合計金額は等しくなることを確認してください。")
            Else
                MsgBox("必要な項目が入力されていません。＊印項目の入力を確認してください。")
            End If
        Else
            ' The entry modes insert under the ID taken from SgetID, and the change modes update
            ' the slip picked in the grid. An unknown 処理フラグ does nothing and shows no message.
            Select Case 処理フラグ
                Case "新規入力"
                    If SAactinsert(Wrecs仕訳ID, kaisyaNO, jdssiwake, Jadptsiwake) = 0 Then
                        MsgBox("伝票を新規に作成しました。")
                        SInitBufW()
                        '画面の表示・更新処理
                        SFormDispW()
                        DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
                    Else
                        MsgBox("伝票の新規作成は行えませんでした。")
                    End If
                Case "変更"
                    If SAactupdate(Wrecs仕訳ID, kaisyaNO, jdssiwake, Jadptsiwake) = 0 Then
                        MsgBox("伝票の変更を行ないました。")
                        SInitBufW()
                        '画面の表示・更新処理
                        SFormDispW()
                        DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
                    Else
                        MsgBox("伝票の変更は行えませんでした。")
                    End If
                Case "決算入力"
                    'データーセットの表示書き換え処理
                    If SAactinsert(Wrecs仕訳ID, kaisyaNO, jdssiwake, Jadptsiwake) = 0 Then
                        MsgBox("決算仕訳を行いました。")
                        ' The grid is pointed at the current wDataSet before SInitBufW replaces
                        ' it; the SetDataBinding call below then binds the new one.
                        DataGrid選択仕訳伝票.DataSource = wDataSet.Tables("選択仕訳伝票").DataSet
                        SInitBufW()
                        '画面の表示・更新処理
                        SFormDispW()
                        DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
                    Else
                        MsgBox("決算仕訳を行えませんでした。")
                    End If
                Case "決算変更"
                    If SAactupdate(Wrecs仕訳ID, kaisyaNO, jdssiwake, Jadptsiwake) = 0 Then
                        MsgBox("決算仕訳変更を行ないました。")
                        SInitBufW()
                        '画面の表示・更新処理
                        SFormDispW()
                        DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
                    Else
                        MsgBox("決算仕訳変更は行えませんでした。")
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sets the buttons and caption for the 処理フラグ mode, then initialises the buffer, shows it and
    ''' binds the grid read-only. The search and delete buttons are visible only in the two change
    ''' modes, which are also the only modes in which the search handlers issue a query. An unknown
    ''' mode changes nothing.
    ''' </summary>
    Public Sub FormLoad()
        'フォームロード時の処理
        'ボタンの表示・非表示
        Select Case 処理フラグ
            Case "新規入力"
                Button登録.Visible = True
                Button削除.Visible = False
                Me.Text = "仕訳新規入力画面"
                Button仕訳日検索.Visible = False
                Button社員ID検索.Visible = False
                Button所属ID検索.Visible = False
                Button業務ID検索.Visible = False
                ButtonRecordID検索.Visible = False
                SInitBufW()
                '画面の表示・更新処理
                SFormDispW()
                DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
                DataGrid選択仕訳伝票.ReadOnly = True
            Case "変更"
                Button登録.Visible = True
                Button削除.Visible = True
                Me.Text = "仕訳変更画面"
                Button仕訳日検索.Visible = True
                Button社員ID検索.Visible = True
                Button所属ID検索.Visible = True
                Button業務ID検索.Visible = True
                ButtonRecordID検索.Visible = True
                SInitBufW()
                '画面の表示・更新処理
                SFormDispW()
                DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
                DataGrid選択仕訳伝票.ReadOnly = True
            Case "決算入力"
                Button登録.Visible = True
                Button削除.Visible = False
                Me.Text = "決算仕訳入力画面"
                Button仕訳日検索.Visible = False
                Button社員ID検索.Visible = False
                Button所属ID検索.Visible = False
                Button業務ID検索.Visible = False
                業務名.Enabled = False
                ButtonRecordID検索.Visible = False
                SInitBufW()
                '画面の表示・更新処理
                SFormDispW()
                DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
                DataGrid選択仕訳伝票.ReadOnly = True
            Case "決算変更"
                Button登録.Visible = True
                Button削除.Visible = True
                Me.Text = "決算仕訳変更画面"
                Button仕訳日検索.Visible = True
                Button社員ID検索.Visible = True
                Button所属ID検索.Visible = True
                Button業務ID検索.Visible = True
                ButtonRecordID検索.Visible = True
                SInitBufW()
                '画面の表示・更新処理
                SFormDispW()
                DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
                DataGrid選択仕訳伝票.ReadOnly = True
        End Select
    End Sub

    ''' <summary>
    ''' Queries by the employee ID in the buffer, with dailyflg in 変更 and kessanflg in 決算変更; in any
    ''' other mode the existing wDataSet is reused. An empty or Nothing result unbinds the grid but
    ''' leaves wDataSet holding that result.
    ''' </summary>
    Private Sub Button社員ID検索_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button社員ID検索.Click
        '社員ID検索処理
        Dim Fcount As Integer
        Select Case 処理フラグ
            Case "変更"
                wDataSet = SgetDS11("社員ID", Wrecs社員ID, dailyflg)
            Case "決算変更"
                wDataSet = SgetDS11("社員ID", Wrecs社員ID, kessanflg)
        End Select
        If wDataSet Is Nothing Then
            Fcount = 0
        Else
            Fcount = wDataSet.Tables("選択仕訳伝票").Rows.Count
        End If
        '表示取りやめ
        If Fcount > 0 Then
            DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
        Else
            DataGrid選択仕訳伝票.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' In the change modes, fills the buffer from the picked slip. The ID is read from grid column
    ''' 2, the matching row is found in jdssiwake, and every field is copied before SFormDispW shows
    ''' it. A picked ID with no matching row still becomes the buffer's ID, while the other fields
    ''' keep their previous values. An empty grid is unbound and the buffer is reset.
    ''' </summary>
    Private Sub DataGrid選択仕訳伝票_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid選択仕訳伝票.Click
        '選択仕訳伝票をクリックした場合の処理
        Dim wi, wj, wk As Integer
        Select Case 処理フラグ
            Case "新規入力", "決算入力"
                'なにもしない
            Case "変更", "決算変更"
                wi = DataGrid選択仕訳伝票.CurrentRowIndex
                DataGrid選択仕訳伝票.SelectionForeColor = Color.Aqua
                ' No slip is picked when the grid has no current row or no rows; Mono reports row 0
                ' for an empty grid.
                If wi < 0 OrElse S一覧件数(DataGrid選択仕訳伝票) = 0 Then
                    DataGrid選択仕訳伝票.DataSource = Nothing
                    SInitBufW()
                Else
                    'Wrecs仕訳ID
                    Wrecs仕訳ID = DataGrid選択仕訳伝票.Item(wi, 2).ToString()
                    wj = -1
                    ' A linear search in which the first exact, untrimmed match wins; wj stays -1
                    ' when nothing matches.
                    For wk = 0 To jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows.Count - 1
                        If jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wk)("仕訳ID").ToString = Wrecs仕訳ID Then
                            wj = wk
                            Exit For
                        End If
                    Next wk
                    ' The NO value is padded to ten digits and then converted back, so 42 becomes
                    ' 0000000042 and then 42 again.
                    If wj >= 0 Then 'サブルーチンを通らない場合も有る
                        'Wrecs伝票NO
                        Wrecs伝票NO = CInt(Format(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("NO"), "0000000000"))
                        'Wrecs日付 
                        Wrecs日付 = CDate(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("日付"))
                        'Wrecs社員ID
                        Wrecs社員ID = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("社員ID")
                        'Wrecs社員名
                        Wrecs社員名 = Function社員名(Wrecs社員ID, kaisyaNO, Jdssyain)
                        'Wrecs所属ID
                        Wrecs所属ID = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("所属ID")
                        'Wrecs所属名
                        Wrecs所属名 = Function所属名(Wrecs所属ID, kaisyaNO, Jdssyozoku)
                        'Wrecs業務ID
                        Wrecs業務ID = CStr(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("業務ID"))
                        'Wrecs業務名
                        Wrecs業務名 = Function業務名(Wrecs業務ID, kaisyaNO, Jdsgyomu)
                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("備考")) Then
                            Wrecs備考 = ""
                        Else
                            'Wrecs備考
                            Wrecs備考 = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("備考")
                        End If
                        'Wrecs記入日付
                        Wrecs記入日付 = Today()
                        ' The entry date above is set to today instead of being read from the row,
                        ' so an update stores the day of the change.
                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("RecordID")) Then
                            WrecsRecordID = "0"
                        Else
                            'WrecsRecordID
                            WrecsRecordID = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("RecordID")
                        End If
                        'Wrecs科目ID(0),Wrecs補助科目ID(0),Wrecs金額(0)
                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目ID1")) Then
                            Wrecs科目ID(0) = ""
                        Else
                            Wrecs科目ID(0) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目ID1")
                        End If
                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目補助ID1")) Then
                            Wrecs補助科目ID(0) = ""
                        Else
                            Wrecs補助科目ID(0) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目補助ID1")
                        End If
                        If Trim(Wrecs科目ID(0)) = "" Or Trim(Wrecs補助科目ID(0)) = "" Then    'IDが空白の場合の処理
                            Wrecs科目名(0) = ""
                            Wrecs金額(0) = 0
                        Else
                            Wrecs科目名(0) = Function科目名(Wrecs科目ID(0), Wrecs補助科目ID(0))
                            ' The amount is converted through its text form, so a NULL amount on a
                            ' slot with both IDs gives empty text, which CInt rejects with an
                            ' exception out of this handler.
                            Wrecs金額(0) = CInt(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方金額1").ToString)
                        End If

                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目ID2")) Then
                            Wrecs科目ID(1) = ""
                        Else
                            Wrecs科目ID(1) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目ID2")
                        End If
                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目補助ID2")) Then
                            Wrecs補助科目ID(1) = ""
                        Else
                            Wrecs補助科目ID(1) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目補助ID2")
                        End If
                        If Trim(Wrecs科目ID(1)) = "" Or Trim(Wrecs補助科目ID(1)) = "" Then    'IDが空白の場合の処理
                            Wrecs科目名(1) = ""
                            Wrecs金額(1) = 0
                        Else
                            Wrecs科目名(1) = Function科目名(Wrecs科目ID(1), Wrecs補助科目ID(1))
                            Wrecs金額(1) = CInt(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方金額2").ToString)
                        End If

                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目ID3")) Then
                            Wrecs科目ID(2) = ""
                        Else
                            Wrecs科目ID(2) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目ID3")
                        End If
                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目補助ID3")) Then
                            Wrecs補助科目ID(2) = ""
                        Else
                            Wrecs補助科目ID(2) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方勘定科目補助ID3")
                        End If
                        If Trim(Wrecs科目ID(2)) = "" Or Trim(Wrecs補助科目ID(2)) = "" Then    'IDが空白の場合の処理
                            Wrecs科目名(2) = ""
                            Wrecs金額(2) = 0
                        Else
                            Wrecs科目名(2) = Function科目名(Wrecs科目ID(2), Wrecs補助科目ID(2))
                            Wrecs金額(2) = CInt(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("借方金額3").ToString)
                        End If

                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目ID1")) Then
                            Wrecs科目ID(3) = ""
                        Else
                            Wrecs科目ID(3) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目ID1")
                        End If
                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目補助ID1")) Then
                            Wrecs補助科目ID(3) = ""
                        Else
                            Wrecs補助科目ID(3) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目補助ID1")
                        End If
                        If Trim(Wrecs科目ID(3)) = "" Or Trim(Wrecs補助科目ID(3)) = "" Then    'IDが空白の場合の処理
                            Wrecs科目名(3) = ""
                            Wrecs金額(3) = 0
                        Else
                            Wrecs科目名(3) = Function科目名(Wrecs科目ID(3), Wrecs補助科目ID(3))
                            Wrecs金額(3) = CInt(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方金額1").ToString)
                        End If

                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目ID2")) Then
                            Wrecs科目ID(4) = ""
                        Else
                            Wrecs科目ID(4) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目ID2")
                        End If
                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目補助ID2")) Then
                            Wrecs補助科目ID(4) = ""
                        Else
                            Wrecs補助科目ID(4) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目補助ID2")
                        End If
                        If Trim(Wrecs科目ID(4)) = "" Or Trim(Wrecs補助科目ID(4)) = "" Then    'IDが空白の場合の処理
                            Wrecs科目名(4) = ""
                            Wrecs金額(4) = 0
                        Else
                            Wrecs科目名(4) = Function科目名(Wrecs科目ID(4), Wrecs補助科目ID(4))
                            Wrecs金額(4) = CInt(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方金額2").ToString)
                        End If

                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目ID3")) Then
                            Wrecs科目ID(5) = ""
                        Else
                            Wrecs科目ID(5) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目ID3")
                        End If
                        If IsDBNull(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目補助ID3")) Then
                            Wrecs補助科目ID(5) = ""
                        Else
                            Wrecs補助科目ID(5) = jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方勘定科目補助ID3")
                        End If
                        If Trim(Wrecs科目ID(5)) = "" Or Trim(Wrecs補助科目ID(5)) = "" Then    'IDが空白の場合の処理
                            Wrecs科目名(5) = ""
                            Wrecs金額(5) = 0
                        Else
                            Wrecs科目名(5) = Function科目名(Wrecs科目ID(5), Wrecs補助科目ID(5))
                            Wrecs金額(5) = CInt(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("貸方金額3").ToString)
                        End If
                        ' The stored ID is trimmed only after all fields are read; the row search
                        ' above compared the untrimmed text.
                        Wrecs仕訳ID = Trim(jdssiwake.Tables("仕訳伝票" & kaisyaNO).Rows(wj)("仕訳ID"))
                    End If
                End If
                '画面の表示・更新処理
                SFormDispW()
                仕訳ID.Text = Wrecs仕訳ID
        End Select
    End Sub

    Private Sub DataGrid選択仕訳伝票_EnterLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid選択仕訳伝票.Enter, DataGrid選択仕訳伝票.Leave
        S空一覧(DataGrid選択仕訳伝票)
    End Sub

    ''' <summary>
    ''' Stores the note trimmed, so leading and trailing spaces typed in the box are not saved.
    ''' </summary>
    Private Sub 備考_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles 備考.TextChanged
        '備考変更時の処理    
        Try
            Wrecs備考 = Trim(備考.Text)
        Catch ex As Exception
            備考.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Button社員ID検索, keyed on the buffer's 所属ID.
    ''' </summary>
    Private Sub Button所属ID検索_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button所属ID検索.Click
        '所属ID検索処理
        Dim Fcount As Integer
        Select Case 処理フラグ
            Case "変更"
                wDataSet = SgetDS11("所属ID", Wrecs所属ID, dailyflg)
            Case "決算変更"
                wDataSet = SgetDS11("所属ID", Wrecs所属ID, kessanflg)
        End Select
        If wDataSet Is Nothing Then
            Fcount = 0
        Else
            Fcount = wDataSet.Tables("選択仕訳伝票").Rows.Count
        End If
        If Fcount > 0 Then
            DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
        Else
            DataGrid選択仕訳伝票.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Button社員ID検索, keyed on the buffer's 業務ID.
    ''' </summary>
    Private Sub Button業務ID検索_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button業務ID検索.Click
        '業務ID検索処理
        Dim Fcount As Integer
        Select Case 処理フラグ
            Case "変更"
                wDataSet = SgetDS11("業務ID", Wrecs業務ID, dailyflg)
            Case "決算変更"
                wDataSet = SgetDS11("業務ID", Wrecs業務ID, kessanflg)
        End Select
        If wDataSet Is Nothing Then
            Fcount = 0
        Else
            Fcount = wDataSet.Tables("選択仕訳伝票").Rows.Count
        End If
        '表示取りやめ
        If Fcount > 0 Then
            DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
        Else
            DataGrid選択仕訳伝票.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Searches by the flag held in WrecsRecordID, which is set by the check box or by a grid pick.
    ''' Unlike the other searches, it binds the 選択仕訳伝票 table directly through DataSource.
    ''' </summary>
    Private Sub ButtonRecordID検索_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRecordID検索.Click
        'RecordID検索
        Dim Fcount As Integer
        Select Case 処理フラグ
            Case "変更"
                wDataSet = SgetDS11("RecordID", WrecsRecordID, dailyflg)
            Case "決算変更"
                wDataSet = SgetDS11("RecordID", WrecsRecordID, kessanflg)
        End Select
        If wDataSet Is Nothing Then
            Fcount = 0
        Else
            Fcount = wDataSet.Tables("選択仕訳伝票").Rows.Count
        End If
        '表示取りやめ
        If Fcount > 0 Then
            DataGrid選択仕訳伝票.DataSource = wDataSet.Tables("選択仕訳伝票")
        Else
            DataGrid選択仕訳伝票.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Click is raised after a user click has toggled Checked, so the new state is the one stored.
    ''' </summary>
    Private Sub CheckBoxRecordID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxRecordID.Click
        'CheckBoxRecord処理
        If CheckBoxRecordID.Checked = True Then
            WrecsRecordID = "1"
        Else
            WrecsRecordID = "0"
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while no slip ID is held, as after SInitBufW in the change modes. On success
    ''' the buffer is reset, so the removed slip leaves the screen.
    ''' </summary>
    Private Sub Button削除_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button削除.Click
        '削除ボタンをクリックされた場合の処理
        If Trim(Wrecs仕訳ID) = "" Then
        Else
            If SAactdelete(Wrecs仕訳ID, kaisyaNO, jdssiwake, Jadptsiwake) = 0 Then
                MsgBox("伝票削除を行ないました。")
                SInitBufW()
                '画面の表示・更新処理
                SFormDispW()
                DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
            Else
                MsgBox("伝票削除は行えませんでした。")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike 日付_TextChanged, this rebuilds the 決算入力 ID even when the ID already belongs to the
    ''' date. An invalid date also clears wDataSet and the grid.
    ''' </summary>
    Private Sub Button仕訳日検索_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button仕訳日検索.Click
        '日付検索処理
        Dim wds As String
        ' Setting Wrecs日付 here does not change 日付.Text, so 日付_TextChanged does not run a second
        ' time.
        If IsDate(日付.Text) Then
            Wrecs日付 = CType(日付.Text, DateTime)
            wds = Format(Wrecs日付, "yyyyMMdd")
            Select Case 処理フラグ
                Case "新規入力"
                    Wrecs仕訳ID = SgetID(Wrecs日付, dailyflg)
                    wDataSet = SgetDS11("仕訳ID", wds, dailyflg)
                Case "変更"
                    Wrecs仕訳ID = ""
                    wDataSet = SgetDS11("仕訳ID", wds, dailyflg)
                Case "決算入力"
                    Wrecs仕訳ID = SgetID(Wrecs日付, kessanflg)
                    wDataSet = SgetDS11("仕訳ID", wds, kessanflg)
                Case "決算変更"
                    Wrecs仕訳ID = ""
                    wDataSet = SgetDS11("仕訳ID", wds, kessanflg)
                ' An unknown mode only clears the ID and keeps the current wDataSet.
                Case Else
                    Wrecs仕訳ID = ""
            End Select
            仕訳ID.Text = Wrecs仕訳ID
            If wDataSet Is Nothing Then
                DataGrid選択仕訳伝票.SetDataBinding(Nothing, Nothing)
            Else
                DataGrid選択仕訳伝票.SetDataBinding(wDataSet, "選択仕訳伝票")
            End If
        Else
            MsgBox("日付は'2005/01/01'のように半角で１０文字となることを確認してください。")
            Wrecs日付 = Nothing
            Wrecs仕訳ID = ""
            wDataSet = Nothing
            仕訳ID.Text = Wrecs仕訳ID
            DataGrid選択仕訳伝票.SetDataBinding(Nothing, Nothing)
        End If
    End Sub

End Class
End Namespace
