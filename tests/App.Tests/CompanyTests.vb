''' <summary>
''' 事業情報, Form入力者 and 終了. These need the licensed edition, so each test starts as the sample
''' edition does and then sets the state that the licensed branch of FormMENUE sets.
''' </summary>
Public Class CompanyTests

    ' Clicks a control that has no PerformClick (a check box or a link label).
    Private Shared Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function Menu() As FormMENUE
        JconnClose() ' left open by a form that an earlier failing test did not close
        NewBooks()
        writini仕訳()
        Dim m As FormMENUE
        Using New Dialogs
            m = New FormMENUE
        End Using
        m.Show()
        Assert.Equal(0, JinitDB())
        Licensed(m)
        Return m
    End Function

    ' What the licensed branch of FormMENUE and Commandスタート set up.
    Private Shared Sub Licensed(ByVal m As FormMENUE)
        JconnOpen() : Jadptopen() : JconnClose()
        If jdskaisya.Tables("事業情報").Rows.Count > 0 Then
            kaisyaNO = Format(jdskaisya.Tables("事業情報").Rows(0).Item("NO"), "000")
            kaisyaname = jdskaisya.Tables("事業情報").Rows(0).Item("会社名")
        Else
            kaisyaNO = "" : kaisyaname = Cmitouroku
        End If
        m.initdate(dt, kaisyaNO) : m.Sinityyyymm()
        sFormMENUE = m
    End Sub

    ' 事業情報 as opened from the menu; the form closes itself on 確定, 削除 and キャンセル.
    Private Shared Function Open() As Form事業情報
        Dim f As New Form事業情報
        f.Show()
        Return f
    End Function

    Private Shared Sub NewCompany(ByVal name As String, ByVal month As Integer)
        Using New Dialogs
            Dim f = Open()
            If f.ListBox事業.Items(0).ToString <> Cmitouroku Then Click(f.CheckBox新規作成)
            f.会社名.Text = name
            f.決算月.Text = CStr(month)
            f.確定Button.PerformClick()
        End Using
    End Sub

    Private Shared Function Column(ByVal sql As String) As String
        Return CStr(Scalar("SELECT GROUP_CONCAT(" & sql))
    End Function

    <Fact>
    Public Sub NewCompanyIsStoredWithItsTablesSeededFromXml()
        Dim m = Menu()
        Using d As New Dialogs
            Dim f = Open()
            f.確定Button.PerformClick()
            Assert.Contains(d.Texts, Function(t) t.Contains("会社名等の記入を行ってから"))
            f.会社名.Text = "一号商事"
            f.創立年月日.Text = "2010/04/01"
            f.決算月.Text = "3"
            f.現資本金.Text = "3000000"
            f.確定Button.PerformClick()
        End Using
        Assert.Equal("100|一号商事|2010-04-01 00:00:00|3|3000000", Column("CONCAT_WS('|',NO,会社名,創立年月日,決算月,資本金)) FROM 事業情報"))
        Assert.Equal("山田太郎", Column("氏名) FROM 社員表100"))
        Assert.Equal("01,YS", Column("業務ID ORDER BY 業務ID) FROM 業務表100"))
        Assert.Equal("A0", Column("所属ID) FROM 所属表100"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM 入力用仕訳伝票100")))
        Assert.Equal("100", m.LabelkaisyaNO.Text)
        Assert.Equal("一号商事", m.Labelkaisyaname.Text)
        ' Seeding a table already loaded reloads it in place of its old rows.
        Dim c As New Class事業, ds As New DataSet
        c.settname = "社員表100" : c.setwtname = "社員表" : c.setds = ds : c.setadpt = New SqlClient.SqlDataAdapter
        c.insertxml = CDir & "XML\syain.xml"
        Assert.Equal({0, 0, 0}, {c.openconn, c.openadpt, c.insert})
        c.closeconn()
        Assert.Equal(2, ds.Tables("社員表100").Rows.Count)
        ' With the server out of reach, the form says so once and closes.
        wConnectionString = "server=127.0.0.1,1;database=" & TestDB & ";uid=sa;pwd="
        Using d As New Dialogs
            Assert.True(New Form事業情報().IsDisposed)
            Assert.Equal(1, d.Texts.Count)
        End Using
    End Sub

    <Fact>
    Public Sub GridEditsOfASecondCompanyAreSavedAndShownAgain()
        Menu()
        NewCompany("一号商事", 3)
        Using New Dialogs
            Dim f = Open()
            Click(f.CheckBox新規作成)
            Assert.Equal("101", f.NO.Text)
            f.会社名.Text = "二号工業"
            Dim syain = CType(f.DataGrid社員.DataSource, DataTable)
            syain.Rows(0)("氏名") = "鈴木花子"
            syain.Rows.Add(Nothing, "佐藤次郎")
            CType(f.DataGrid業務.DataSource, DataTable).Rows.Add("02", "営業", "販売")
            CType(f.DataGrid所属.DataSource, DataTable).Rows(0)("所属名") = "本店"
            f.確定Button.PerformClick()
        End Using
        Assert.Equal("鈴木花子,佐藤次郎", Column("氏名 ORDER BY ID) FROM 社員表101"))
        Assert.Equal("01,02,YS", Column("業務ID ORDER BY 業務ID) FROM 業務表101"))
        Assert.Equal("本店", Column("所属名) FROM 所属表101"))
        Assert.Equal("山田太郎", Column("氏名) FROM 社員表100"))
        ' Opened again, the grids read the stored rows.
        Using New Dialogs
            Dim f = Open()
            Assert.Equal("二号工業", f.会社名.Text)
            Assert.Equal(2, CType(f.DataGrid社員.DataSource, DataTable).Rows.Count)
            Assert.Equal(3, CType(f.DataGrid業務.DataSource, DataTable).Rows.Count)
            f.キャンセルButton.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub PickedCompanyIsUpdatedEvenWhenRenamed()
        Dim m = Menu()
        NewCompany("一号商事", 3)
        NewCompany("二号工業", 12)
        Using New Dialogs
            Dim f = Open()
            f.建物名.Text = "二号ビル"
            f.確定Button.PerformClick()
        End Using
        Using d As New Dialogs
            Dim f = Open()
            Assert.Equal("二号ビル", f.建物名.Text)
            f.ListBox事業.SelectedIndex = f.ListBox事業.Items.IndexOf("一号商事")
            Assert.Equal("", f.建物名.Text)
            f.会社名.Text = "一号物産"
            f.決算月.Text = "9"
            f.確定Button.PerformClick()
            Assert.Contains(d.Texts, Function(t) t.Contains("会社情報を更新しました"))
        End Using
        Assert.Equal("100|一号物産|9|,101|二号工業|12|二号ビル", Column("CONCAT_WS('|',NO,会社名,決算月,建物) ORDER BY NO) FROM 事業情報"))
        Assert.Equal("100", m.LabelkaisyaNO.Text)
        Assert.Equal("一号物産", m.Labelkaisyaname.Text)
    End Sub

    <Fact>
    Public Sub DeleteAsksThenDropsTheCompanyAndItsTables()
        Dim m = Menu()
        NewCompany("一号商事", 3)
        NewCompany("二号工業", 12)
        Using d As New Dialogs
            Dim f = Open()
            ' A picked company whose name box is cleared is kept on キャンセル.
            f.ListBox事業.SelectedIndex = f.ListBox事業.Items.IndexOf("一号商事")
            f.会社名.Text = ""
            f.キャンセルButton.PerformClick()
            f = Open()
            f.ListBox事業.SelectedIndex = f.ListBox事業.Items.IndexOf("二号工業")
            f.削除Button.PerformClick()
            Assert.Contains(d.Texts, Function(t) t.Contains("削除してよろしいですか"))
        End Using
        Assert.Equal("100", Column("NO) FROM 事業情報"))
        Dim tables = Column("table_name ORDER BY table_name) FROM information_schema.tables WHERE table_schema='" & TestDB & "' AND table_name LIKE '%10_'")
        Assert.Equal("入力用仕訳伝票100,所属表100,業務表100,社員表100", tables)
        Assert.Equal("100", m.LabelkaisyaNO.Text)
        ' The next new company is stored under the number its tables were made with.
        NewCompany("三号物産", 6)
        Assert.Equal("100,101", Column("NO ORDER BY NO) FROM 事業情報"))
        Assert.Equal("山田太郎", Column("氏名) FROM 社員表101"))
        Assert.Equal("101", m.LabelkaisyaNO.Text)
    End Sub

    <Fact>
    Public Sub EntryClerkCodeIsAskedForWhenACompanyIsSet()
        Dim m = Menu()
        NewCompany("一号商事", 3)
        m.initdate(dt, kaisyaNO) : m.Sinityyyymm()
        処理フラグ = "新規入力"
        For Each codes In {({"9", "1"}), ({"1"})}
            入力者コード = Nothing
            Dim q As New Queue(Of String)(codes)
            Using d As New Dialogs(Function(f)
                                       Dim e = TryCast(f, Form入力者)
                                       If e Is Nothing Then Return False
                                       ' Typing the code and moving to スタート validates it.
                                       e.入力者.Focus() : e.入力者.Text = q.Dequeue() : e.Buttonスタート.Focus()
                                       e.Buttonスタート.PerformClick()
                                       Return True
                                   End Function)
                Dim j As New Form仕訳
                Assert.Equal(codes.Length > 1, d.Texts.Any(Function(t) t.Contains("社員コードの登録をお願いします")))
                Assert.Empty(q) ' an unknown code is asked again
                j.Dispose()
            End Using
        Next
        Assert.Equal("001", 入力者コード)
        Assert.Equal("山田太郎", 入力者名)
    End Sub

    <Fact>
    Public Sub EndStampsTheCompanyInUseWhichTheNextStartPicks()
        Dim m = Menu()
        NewCompany("一号商事", 3)
        NewCompany("二号工業", 12)
        Using New Dialogs
            Dim f = Open()
            f.ListBox事業.SelectedIndex = f.ListBox事業.Items.IndexOf("一号商事")
            f.確定Button.PerformClick()
        End Using
        Assert.Equal("100", kaisyaNO)
        m.Command終了.PerformClick()
        Assert.True(m.IsDisposed)
        ' Saving stamps the day only; 終了 stamps the time of day on the company in use.
        Assert.NotEqual(TimeSpan.Zero, CDate(Scalar("SELECT 記入年月日 FROM 事業情報 WHERE NO=100")).TimeOfDay)
        Assert.Equal(TimeSpan.Zero, CDate(Scalar("SELECT 記入年月日 FROM 事業情報 WHERE NO=101")).TimeOfDay)
        Using New Dialogs
            Licensed(New FormMENUE)
        End Using
        Assert.Equal("100", kaisyaNO)
    End Sub

    <Fact>
    Public Sub VendorLinkHandsTheUrlToTheBrowser()
        Dim m = Menu()
        ' stubs/ holds the browser stand-in, as the README's start command puts it on PATH.
        Dim stubs = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs"))
        Environment.SetEnvironmentVariable("PATH", stubs & ":" & Environment.GetEnvironmentVariable("PATH"))
        Click(m.LinkLabelLANRIVO)
        Assert.True(m.LinkLabelLANRIVO.LinkVisited)
        m.Close()
    End Sub

    <Fact>
    Public Sub FiscalPeriodFollowsTheCompanysOwnClosingMonth()
        Dim m = Menu()
        Dim t = jdskaisya.Tables("事業情報")
        For Each c In {({100, 3}), ({101, 12})}
            Dim r = t.NewRow() : r("NO") = c(0) : r("会社名") = "社" & c(0) : r("創立年月日") = #4/1/2010# : r("決算月") = c(1) : t.Rows.Add(r)
        Next
        ' The term is the one that ends in the latest closing month up to argdate's month.
        For Each c In {({"100", #3/15/2026#, #4/1/2025#, #3/31/2026#}), ({"100", #5/10/2026#, #4/1/2025#, #3/31/2026#}),
                       ({"100", #2/10/2026#, #4/1/2024#, #3/31/2025#}), ({"101", #5/10/2026#, #1/1/2025#, #12/31/2025#}),
                       ({"101", #12/10/2026#, #1/1/2026#, #12/31/2026#}), ({"", #5/10/2026#, #1/1/2025#, #5/10/2026#})}
            m.initdate(CDate(c(1)), CStr(c(0)))
            Assert.Equal(CDate(c(2)), datestart)
            Assert.Equal(CDate(c(3)), dateend)
        Next
    End Sub

    <Fact>
    Public Sub NewCompanyNumberFollowsTheLargestNoAndNamesItsTables()
        Menu()
        Try
            ' Entered on three days; 事業情報 is then read newest first.
            dt = #1/10/2026# : NewCompany("一号商事", 3)
            dt = #2/10/2026# : NewCompany("二号工業", 12)
            ' Base tables with no number are the template of a new company's tables.
            Scalar("SELECT * INTO 業務表 FROM 業務表101") : Scalar("DELETE FROM 業務表 WHERE 業務ID='01'")
            Scalar("SELECT * INTO 所属表 FROM 所属表101") : Scalar("UPDATE 所属表 SET 所属名='本店'")
            dt = #3/10/2026# : NewCompany("三号物産", 6)
        Finally
            dt = Date.Today
        End Try
        Assert.Equal("100|一号商事,101|二号工業,102|三号物産", Column("CONCAT_WS('|',NO,会社名) ORDER BY NO) FROM 事業情報"))
        Assert.Equal("102", kaisyaNO)
        Assert.Equal("山田太郎", Column("氏名) FROM 社員表102"))
        Assert.Equal("YS", Column("業務ID) FROM 業務表102"))
        Assert.Equal("本店", Column("所属名) FROM 所属表102"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM 入力用仕訳伝票102")))
    End Sub

End Class
