Imports System.Reflection

''' <summary>
''' Each test starts from NewBooks, sets 処理フラグ to pick the mode of the screen, and drives the forms
''' through their buttons. Where a handler has no public trigger, it is reached by reflection.
''' Results are read back with Scalar from 入力用仕訳伝票, 勘定科目表 or the shared buffers.
''' </summary>
Public Class JournalTests

    ''' <summary>
    ''' Opens Form仕訳 in the given mode on fresh books, as the menu does.
    ''' </summary>
    Private Function OpenSlipForm(ByVal mode As String) As Form仕訳
        処理フラグ = mode
        Dim f As Form仕訳
        ' Form仕訳 is built and shown inside its own Dialogs scope, and that scope is disposed
        ' before the form is returned, so each later step opens a new scope to read its messages.
        Using New Dialogs
            f = New Form仕訳
            f.Show()
        End Using
        Return f
    End Function

    ''' <summary>
    ''' Fills one slip row by typed IDs, looks the name up with the row's 科目検索 button, and sets
    ''' the amount.
    ''' </summary>
    Private Sub EnterRow(ByVal f As Form仕訳, ByVal row As Integer, ByVal id As String, ByVal amount As Integer)
        ' ID and sub ID are typed before the row's button is clicked, so the search it runs has
        ' them; the name then appears in kname, e.g. 101 gives 現金.
        f.kID(row).Text = id
        f.kpID(row).Text = "00"
        f.but(row).PerformClick()
        f.kingaku(row).Text = CStr(amount)
    End Sub

    Private Function Register(ByVal f As Form仕訳) As List(Of String)
        ' The return value is evaluated before the scope is disposed, so callers get the list of
        ' messages that 登録 raised.
        Using d As New Dialogs
            f.Button登録.PerformClick()
            Return d.Texts
        End Using
    End Function

    Private Sub ClickGridRow(ByVal f As Form仕訳, ByVal row As Integer)
        ' The current row is set first because the click handler acts on whichever row is current;
        ' rows start at 0.
        f.DataGrid選択仕訳伝票.CurrentRowIndex = row
        ClickGrid(f)
    End Sub

    Private Sub ClickGrid(ByVal f As Form仕訳)
        ' The grid's click handler is non-public, so it is invoked directly with the grid as
        ' sender.
        GetType(Form仕訳).GetMethod("DataGrid選択仕訳伝票_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.DataGrid選択仕訳伝票, EventArgs.Empty})
    End Sub

    ' A mouse press on a list's first row, as Mono's DataGrid takes it.
    Private Sub PressFirstRow(ByVal g As DataGrid)
        ' OnMouseDown is called on the grid itself so that the DataGrid's own override handles the
        ' press, as it would with a real mouse.
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, 100, 45, 0)})
    End Sub

    <Fact>
    Public Sub NewEntryStoresBalancedSlipAndListsIt()
        NewBooks()
        Dim f = OpenSlipForm("新規入力")
        Assert.Equal("山田太郎", f.社員名.Text)
        ' The ID is the date, a two-digit sequence and a one-character flag, so the first new slip
        ' on 2026/12/15 is 20261215 + 01 + 0.
        Dim id As String = Format(dt, "yyyyMMdd") & "010"
        Assert.Equal(id, f.仕訳ID.Text)
        EnterRow(f, 0, "101", 1000)
        ' Slots 0-2 are debit and 3-5 credit, so slot 3 becomes 貸方勘定科目ID1, which the query below
        ' filters on.
        EnterRow(f, 3, "401", 1000)
        Assert.Equal("現金", f.kname(0).Text)
        Assert.Contains("伝票を新規に作成しました。", Register(f))
        Assert.Equal(1000D, Scalar("SELECT 借方金額1 FROM 入力用仕訳伝票 WHERE 仕訳ID='" & id & "' AND 貸方勘定科目ID1='401'"))
        Assert.Equal(id, wDataSet.Tables("選択仕訳伝票").Rows(0)("仕訳ID"))
        ' After a successful 登録 the screen moves to the next sequence, 02, with flag 0 again.
        Assert.Equal(Format(dt, "yyyyMMdd") & "020", f.仕訳ID.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub UnbalancedOrIncompleteSlipIsRefused()
        NewBooks()
        Dim f = OpenSlipForm("新規入力")
        EnterRow(f, 0, "101", 1000)
        ' Debit 1000 against credit 900 is refused; zero on both sides is then refused as
        ' incomplete rather than unbalanced.
        EnterRow(f, 3, "401", 900)
        Assert.Contains("貸方合計金額と借方合計金額は等しくなることを確認してください。", Register(f))
        f.kingaku(0).Text = "0"
        f.kingaku(3).Text = "0"
        Assert.Contains("必要な項目が入力されていません。＊印項目の入力を確認してください。", Register(f))
        ' Neither refused attempt may leave a row behind.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM 入力用仕訳伝票")))
        f.Close()
    End Sub

    <Fact>
    Public Sub ChangeKeepsHistoryAndDeleteMarksNine()
        NewBooks()
        Dim f = OpenSlipForm("新規入力")
        ' The slip is dated the day before, so picking it changes the date box.
        f.日付.Text = CStr(dt.AddDays(-1))
        Dim id As String = f.仕訳ID.Text
        EnterRow(f, 0, "501", 300)
        EnterRow(f, 3, "101", 300)
        Register(f)
        f.Close()

        f = OpenSlipForm("変更")
        f.Button社員ID検索.PerformClick()
        ' On fresh books the only slip is the one just registered, so it is row 0.
        ClickGridRow(f, 0)
        Assert.Equal(id, f.仕訳ID.Text)
        f.kingaku(0).Text = "350"
        f.kingaku(3).Text = "350"
        Assert.Contains("伝票の変更を行ないました。", Register(f))
        ' A change rewrites the slip under its own ID and keeps the earlier version under the ID
        ' with 1 appended.
        Assert.Equal(350D, Scalar("SELECT 借方金額1 FROM 入力用仕訳伝票 WHERE 仕訳ID='" & id & "'"))
        Assert.Equal(300D, Scalar("SELECT 借方金額1 FROM 入力用仕訳伝票 WHERE 仕訳ID='" & id & "1'"))

        f.Button社員ID検索.PerformClick()
        ClickGridRow(f, 0)
        Using d As New Dialogs
            f.Button削除.PerformClick()
            Assert.Contains("伝票削除を行ないました。", d.Texts)
        End Using
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM 入力用仕訳伝票 WHERE 仕訳ID='" & id & "'")))
        ' A delete removes the ID and keeps the slip under the ID with 9 appended.
        Assert.Equal(350D, Scalar("SELECT 借方金額1 FROM 入力用仕訳伝票 WHERE 仕訳ID='" & id & "9'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ClickOnEmptySlipListPicksNothing()
        NewBooks()
        Dim f = OpenSlipForm("変更")
        Dim g = f.DataGrid選択仕訳伝票
        ' The list before any slip exists, then after a date search finds none: the focus enters
        ' the list, a mouse press on its first row as Mono's DataGrid takes it, the click, and the
        ' focus leaves.
        For Each search As Boolean In {False, True}
            ' The first pass clicks the list before any search; the second clicks it after a date
            ' search that finds nothing.
            If search Then f.Button仕訳日検索.PerformClick()
            f.ActiveControl = g
            PressFirstRow(g)
            ClickGrid(f)
            f.ActiveControl = f.Button登録
            Assert.True(f.Visible)
            ' An empty Wrecs仕訳ID shows that no slip was picked.
            Assert.Equal("", Wrecs仕訳ID)
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub IdSequenceCountsDeletedSlipsButNotHistory()
        NewBooks()
        Dim f = OpenSlipForm("新規入力")
        Dim day As String = Format(dt, "yyyyMMdd")
        ' These are slip 01, a history row of 01 and a deleted slip 02; the history row must not
        ' raise the count, so the next sequence is 03.
        For Each id As String In {day & "010", day & "0101", day & "0209"}
            f.SAactinsert(id, kaisyaNO, New DataSet, New SqlClient.SqlDataAdapter)
        Next
        ' 02 was deleted (…0209) and still counts; the flag is the last character.
        Assert.Equal(day & "033", SgetID(dt, "3"))
        ' A day with no slips starts again at 01.
        Assert.Equal(Format(dt.AddDays(1), "yyyyMMdd") & "010", SgetID(dt.AddDays(1), "0"))
        f.Close()
    End Sub

    <Fact>
    Public Sub AccountSearchFillsOrClearsTheSlipRow()
        NewBooks()
        Dim f = OpenSlipForm("新規入力")
        f.but(1).PerformClick()
        ' Single fails if the row button opened no search form or opened more than one.
        Dim s As Form科目検索 = Application.OpenForms.OfType(Of Form科目検索)().Single()
        Using d As New Dialogs
            s.Button科目名検索.PerformClick()
            Assert.Contains("検索文字を入れてください", d.Texts)
        End Using
        s.科目区分.Text = "E"
        s.Button科目区分検索.PerformClick()
        Assert.Equal("501", s.科目ID表示.Text)
        s.科目ID.Text = "15"
        s.Button科目番号検索.PerformClick()
        Assert.Equal("備品", s.科目名表示.Text)
        ' Searches that find nothing leave the grid empty (category) or unbound (number): the focus
        ' enters it, a mouse press on its first row, the click, and the focus leaves.
        For Each search As Button In {s.Button科目区分検索, s.Button科目番号検索}
            s.科目区分.Text = "Z"
            s.科目ID.Text = "999"
            ' Category Z and number 999 both find nothing.
            search.PerformClick()
            Dim shown As String = s.科目名表示.Text
            s.ActiveControl = s.DataGrid科目検索
            PressFirstRow(s.DataGrid科目検索)
            GetType(Form科目検索).GetMethod("DataGrid科目検索_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(s, {s.DataGrid科目検索, EventArgs.Empty})
            s.ActiveControl = s.Button確定
            Assert.Equal(shown, s.科目名表示.Text)
        Next
        s.科目名.Text = "現"
        s.Button科目名検索.PerformClick()
        ' 確定 writes the chosen account back into slip row 1 and into Wrecs科目ID(1).
        s.Button確定.PerformClick()
        Assert.Equal({"101", "00", "現金"}, {f.kID(1).Text, f.kpID(1).Text, f.kname(1).Text})
        Assert.Equal("101", Wrecs科目ID(1))

        f.kID(1).Text = ""
        ' With the ID cleared, キャンセル leaves the row's name empty as well.
        f.but(1).PerformClick()
        Application.OpenForms.OfType(Of Form科目検索)().Single().Buttonキャンセル.PerformClick()
        Assert.Equal("", f.kname(1).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ChartEditorSavesAccounts()
        NewBooks()
        Dim f As New Form勘定科目表
        f.Show()
        Dim t = f.DataSetKamoku1.勘定科目表
        ' The key is 科目ID and sub ID together, so Find takes both values.
        t.Rows.Find({"101", "00"})("科目名") = "現金預金"
        t.Rows.Find({"201", "00"}).Delete()
        t.Rows.Add("601", "00", "E", "雑費", "Sundries", "0", "")
        f.Button更新.PerformClick()
        Assert.Equal("現金預金", Scalar("SELECT 科目名 FROM 勘定科目表 WHERE 科目ID='101'"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM 勘定科目表 WHERE 科目ID='201'")))
        Assert.Equal("雑費", Scalar("SELECT 科目名 FROM 勘定科目表 WHERE 科目ID='601'"))
        ' A successful save hides the editor.
        Assert.False(f.Visible)
        ' A row changed in the database since loading is not saved; the editor says so and stays.
        f = New Form勘定科目表
        f.Show()
        ' The database row changes after the editor has loaded it, so saving 小口現金 meets a changed
        ' row.
        Scalar("UPDATE 勘定科目表 SET 科目名='現金' WHERE 科目ID='101'")
        f.DataSetKamoku1.勘定科目表.Rows.Find({"101", "00"})("科目名") = "小口現金"
        Using d As New Dialogs
            f.Button更新.PerformClick()
            Assert.Single(d.Texts)
        End Using
        Assert.True(f.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub ClosingEntryUsesFlagThreeAndTaskYS()
        NewBooks()
        ' A closing slip is dated dateend, not dt, with flag 3, so its ID ends in 013.
        dateend = dt.AddDays(-3)
        Dim f = OpenSlipForm("決算入力")
        Dim id As String = Format(dateend, "yyyyMMdd") & "013"
        Assert.Equal(id, f.仕訳ID.Text)
        EnterRow(f, 0, "502", 50)
        EnterRow(f, 3, "151", 50)
        Assert.Contains("決算仕訳を行いました。", Register(f))
        ' A closing slip is stored with 業務ID YS, whatever the slip form shows.
        Assert.Equal("YS", Scalar("SELECT 業務ID FROM 入力用仕訳伝票 WHERE 仕訳ID='" & id & "'"))
        f.Close()

        f = OpenSlipForm("決算変更")
        f.Button業務ID検索.PerformClick()
        ClickGridRow(f, 0)
        Assert.Equal(id, f.仕訳ID.Text)
        f.kingaku(0).Text = "60"
        f.kingaku(3).Text = "60"
        Assert.Contains("決算仕訳変更を行ないました。", Register(f))
        Assert.Equal(60D, Scalar("SELECT 借方金額1 FROM 入力用仕訳伝票 WHERE 仕訳ID='" & id & "'"))
        f.Close()
    End Sub

End Class
