' Runs the bookkeeping program's main menu. At construction it probes the database connection,
' repeating a settings dialog until a connection works or the user cancels. It then checks an ID
' to choose between sample mode and full mode, and loads the company number, company name and
' account chart into shared variables. Each option click stores a process number in proflg and
' highlights that choice. The start button reads proflg, prepares the fiscal period with initdate
' and then Sinityyyymm, sets 処理フラグ, and opens the matching child form while the menu disables
' itself.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Namespace siwake
Partial Public Class FormMENUE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set when the user cancels the connection dialog. The Activated handler closes the form once
    ''' it is shown, because the constructor itself only stops its setup.
    ''' </summary>
    Private endchk As Boolean = False

    ''' <summary>
    ''' Child forms opened from the start button; each press replaces the previous reference.
    ''' </summary>
    Private bform As Form仕訳
    Private cform As Form仕訳整理

    Private dform As Form仕訳決算
    Private eform As Form事業情報

    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。


        CDir = System.Environment.CurrentDirectory & "\"
        ' User and machine names go into shared variables; the machine name is passed to makeUID
        ' next.
        CUser = System.Environment.UserName
        CName = System.Environment.MachineName

        makeUID("UID_KEY_PLACEHOLDER", CName)

        Dim rtn As Integer
        Dim chk As Boolean = False

        ' readini仕訳 returns 0 when the settings file was read. In both branches SconnOpen is only
        ' a probe: the connection is closed as soon as it succeeds.
        rtn = readini仕訳()
        If rtn = 0 Then
            MsgBox("データベースの初期設定ファイル「siwake.xml」を読み込みました")
            rtn = SconnOpen()
            If rtn = 0 Then
                chk = True
                SconnClose()
                MsgBox("データベースに接続します")
            End If
        Else
            rtn = SconnOpen()
            If rtn = 0 Then
                chk = True
                SconnClose()
                MsgBox("データベースに接続します")
            End If
        End If

        ' Snapshot of the current connection values, so that a failed attempt from the dialog can
        ' be rolled back before the next try.
        rtn = 0
        Dim sDataSourceString, sInitialCatalogString As String
        Dim sUserIDString, sPasswordString As String

        sDataSourceString = wDataSourceString
        sInitialCatalogString = wInitialCatalogString
        sUserIDString = wUserIDString
        sPasswordString = wPasswordString
        ' Repeats until a probe connection succeeds (chk) or the dialog is cancelled (endchk).
        Do While chk = False And endchk = False

            ' A nonzero return from SetSconn means the dialog was cancelled, which ends the loop
            ' and later closes the form.
            rtn = SetSconn(Me)
            If rtn = 0 Then
                ' defineDB rebuilds the connection from the w* values, which the dialog may have
                ' changed.
                defineDB(wDataSourceString, wInitialCatalogString, wUserIDString, wPasswordString)
                rtn = SconnOpen()
                If rtn = 0 Then
                    chk = True
                    SconnClose()
                    MsgBox("データベースに接続します")
                Else
                    ' The failed settings are discarded, so the next dialog starts from the last
                    ' values known before the loop.
                    wDataSourceString = sDataSourceString
                    wInitialCatalogString = sInitialCatalogString
                    wUserIDString = sUserIDString
                    wPasswordString = sPasswordString
                End If
            Else
                endchk = True
            End If

        Loop


        ' Without a working connection none of the setup below runs and proflg keeps its value.
        If chk = True Then

            If samplesw Then
                ' Loops until rtn >= 0. A stored wID goes to checkXMLID: a positive result leaves
                ' sample mode, otherwise wID is cleared and the next pass prompts. A typed ID goes
                ' to checkID: a positive rtn is a 1-based index into tUID (rtn = 3 stores
                ' tUID(2)). Zero keeps sample mode and ends the loop; a negative result prompts
                ' again.
                Do '１回目はサンプル版を制限、２回目以降は登録情報を制限
                    If wID <> "" Then
                        rtn = checkXMLID(wID)
                        If rtn > 0 Then
                            samplesw = False
                        Else
                            wID = ""
                        End If
                    Else
                        Dim newIDpass As String = InputBox("IDを入力してください", "ID確認")
                        rtn = checkID(newIDpass)
                        If rtn > 0 Then
                            samplesw = False
                            wID = tUID(rtn - 1)
                        End If
                    End If

                Loop Until (rtn >= 0)
            End If

            ' Saved after the ID check, so a newly accepted wID is written with the settings.
            writini仕訳()

            ' Sample mode shows only the daily options and hides the yearly and project panels.
            ' The company is left blank and named Cmitouroku.
            If samplesw Then
                MsgBox("サンプル版　簡単仕訳")
                PanelDAILY.Visible = True
                Option仕訳伝票入力.Visible = True
                Option仕訳伝票更新.Visible = True
                Option合計試算表.Visible = True
                PanelYEARLY.Visible = False
                Option決算伝票入力.Visible = False
                Option決算伝票更新.Visible = False
                Option決算諸表.Visible = False
                PanelPROJECT.Visible = False
                Option事業情報.Visible = False
                kaisyaNO = ""
                kaisyaname = Cmitouroku
                LabelkaisyaNO.Text = kaisyaNO
                Labelkaisyaname.Text = kaisyaname
            Else
                ' Full mode enables all three panels and shows every option.
                PanelDAILY.Enabled = True
                Option仕訳伝票入力.Visible = True
                Option仕訳伝票更新.Visible = True
                Option合計試算表.Visible = True
                PanelYEARLY.Enabled = True
                Option決算伝票入力.Visible = True
                Option決算伝票更新.Visible = True
                Option決算諸表.Visible = True
                PanelPROJECT.Enabled = True
                Option事業情報.Visible = True

                ' Only row 0 of 事業情報 is used. NO is zero-padded to three digits, so 7 becomes
                ' "007". A failed open or an empty table falls back to a blank number and
                ' Cmitouroku.
                rtn = JconnOpen()
                If rtn = 0 Then
                    rtn = Jadptopen()
                    If rtn = 0 Then
                        If jdskaisya.Tables("事業情報").Rows.Count > 0 Then
                            kaisyaNO = Format(jdskaisya.Tables("事業情報").Rows(0).Item("NO"), "000")
                            kaisyaname = jdskaisya.Tables("事業情報").Rows(0).Item("会社名")
                        Else
                            kaisyaNO = ""
                            kaisyaname = Cmitouroku
                        End If
                    Else
                        kaisyaNO = ""
                        kaisyaname = Cmitouroku
                    End If
                    JconnClose()
                Else
                    kaisyaNO = ""
                    kaisyaname = Cmitouroku
                End If

                LabelkaisyaNO.Text = kaisyaNO
                Labelkaisyaname.Text = kaisyaname

            End If

            ' When the account chart cannot be opened, Kinittable creates it and KAopen is tried
            ' once more.
            rtn = KAopen()
            If rtn = 0 Then
                If jdskamoku.Tables("勘定科目表").Rows.Count <= 0 Then
                End If
            Else
                rtn = Kinittable()
                If rtn <> 0 Then
                    MsgBox("勘定科目表の設定に失敗しました")
                Else
                    KAopen()
                End If

            End If
            ' 0 means nothing is selected yet; the start button answers it with the Case Else
            ' prompt.
            proflg = 0
        End If


    End Sub

    'フォームがアクティベート（アクティブになった時に発生）されたとき
    Private Sub FormMENUE_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Lets a cancelled connection dialog end the program as soon as the form appears.
        If endchk Then
            Me.Close()
        End If

    End Sub

    Private Sub Commandスタート_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Commandスタート.Click
        ' proflg comes from the option click handlers: 1 business info, 2 new entry, 3 update, 4
        ' trial balance, 5 closing entry, 6 closing update, 7 closing statements.
        Select Case proflg

            Case 1
                'DB初期化
                If JinitDB() = 0 Then
                    ' The business-info form opens only after JinitDB returns 0.
                    eform = New Form事業情報
                    eform.Show()

                    ' Show is modeless, so the menu disables itself. sFormMENUE is the shared
                    ' reference to this menu.
                    sFormMENUE = Me
                    Me.Enabled = False
                Else
                    MsgBox("JinitDB error: 「はじめに」の内容を確認し、再インストールを行ってもうまくいかない場合は、お問合せください")

                End If


            Case 2
                ' initdate must come first, because Sinityyyymm builds its year table from the
                ' startdate and dateend that initdate sets.
                initdate(dt, kaisyaNO)
                Sinityyyymm()
                処理フラグ = "新規入力"
                ' Cases 2, 3, 5 and 6 all open Form仕訳; only the 処理フラグ value set just before tells
                ' them apart.
                bform = New Form仕訳
                bform.Show()

                sFormMENUE = Me
                Me.Enabled = False


            Case 3
                initdate(dt, kaisyaNO)
                Sinityyyymm()
                処理フラグ = "変更"
                bform = New Form仕訳
                bform.Show()

                sFormMENUE = Me
                Me.Enabled = False

            Case 4
                initdate(dt, kaisyaNO)
                Sinityyyymm()

                ' The report form opens only if SactunionTvu returns 0 and then SactPreGroup
                ' returns 0. Any other result leaves the menu enabled.
                If SactunionTvu() <> 0 Then
                    Exit Select
                End If
                If SactPreGroup() = 0 Then
                    処理フラグ = "書類"
                    cform = New Form仕訳整理
                    cform.Show()
                    sFormMENUE = Me
                    Me.Enabled = False
                End If

            Case 5
                initdate(dt, kaisyaNO)
                Sinityyyymm()
                処理フラグ = "決算入力"
                bform = New Form仕訳
                bform.Show()

                sFormMENUE = Me
                Me.Enabled = False

            Case 6

                initdate(dt, kaisyaNO)
                Sinityyyymm()
                処理フラグ = "決算変更"
                bform = New Form仕訳
                bform.Show()
                sFormMENUE = Me
                Me.Enabled = False

            ' Same preparation as case 4, but it opens the closing statements form with 決算書類.
            Case 7
                initdate(dt, kaisyaNO)
                Sinityyyymm()
                If SactunionTvu() <> 0 Then
                    Exit Select
                End If
                If SactPreGroup() = 0 Then
                    処理フラグ = "決算書類"
                    dform = New Form仕訳決算
                    dform.Show()
                    sFormMENUE = Me
                    Me.Enabled = False
                End If

            Case Else
                ' Reached when proflg is still 0.
                MsgBox("処理を選択してからスタートをクリックしてください")
        End Select
    End Sub

    Private Sub Command終了_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command終了.Click

        'SQL用
        JAactupdatedt()
        ' The company row's entry date is stamped before the form closes.
        Me.Close()

    End Sub

    Private Sub Option事業情報_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option事業情報.Click
        ' Each option handler follows this pattern: set proflg, set the caption, tint its own
        ' panel Ivory, and mark the chosen option in Firebrick.
        proflg = 1
        コメント.Text = "事業情報の登録確認："
        PanelPROJECT.BackColor = Color.Ivory
        PanelDAILY.BackColor = Color.Transparent
        PanelYEARLY.BackColor = Color.Transparent

        Option事業情報.ForeColor = Color.Firebrick
        Option事業情報.BackColor = Color.Ivory


        Option仕訳伝票入力.ForeColor = SystemColors.ControlText
        Option仕訳伝票更新.ForeColor = SystemColors.ControlText
        Option合計試算表.ForeColor = SystemColors.ControlText
        Option決算伝票入力.ForeColor = SystemColors.ControlText
        Option決算伝票更新.ForeColor = SystemColors.ControlText
        Option決算諸表.ForeColor = SystemColors.ControlText

        Option仕訳伝票入力.BackColor = Color.Transparent
        Option仕訳伝票更新.BackColor = Color.Transparent
        Option合計試算表.BackColor = Color.Transparent
        Option決算伝票入力.BackColor = Color.Transparent
        Option決算伝票更新.BackColor = Color.Transparent
        Option決算諸表.BackColor = Color.Transparent

    End Sub

    Private Sub Option仕訳伝票入力_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option仕訳伝票入力.Click

        proflg = 2
        コメント.Text = "仕訳伝票の新規入力："
        PanelPROJECT.BackColor = Color.Transparent
        PanelDAILY.BackColor = Color.Ivory
        PanelYEARLY.BackColor = Color.Transparent

        Option仕訳伝票入力.ForeColor = Color.Firebrick
        Option仕訳伝票入力.BackColor = Color.Ivory


        Option事業情報.ForeColor = SystemColors.ControlText
        Option仕訳伝票更新.ForeColor = SystemColors.ControlText
        Option合計試算表.ForeColor = SystemColors.ControlText
        Option決算伝票入力.ForeColor = SystemColors.ControlText
        Option決算伝票更新.ForeColor = SystemColors.ControlText
        Option決算諸表.ForeColor = SystemColors.ControlText

        Option事業情報.BackColor = Color.Transparent
        ' Within the selected panel the other options keep an Ivory background, so the whole group
        ' reads as active; options in the other panels become Transparent.
        Option仕訳伝票更新.BackColor = Color.Ivory
        Option合計試算表.BackColor = Color.Ivory
        Option決算伝票入力.BackColor = Color.Transparent
        Option決算伝票更新.BackColor = Color.Transparent
        Option決算諸表.BackColor = Color.Transparent


    End Sub

    Private Sub Option仕訳伝票更新_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option仕訳伝票更新.Click

        proflg = 3
        コメント.Text = "仕訳伝票の更新・削除："
        PanelPROJECT.BackColor = Color.Transparent
        PanelDAILY.BackColor = Color.Ivory
        PanelYEARLY.BackColor = Color.Transparent

        Option仕訳伝票更新.ForeColor = Color.Firebrick
        Option仕訳伝票更新.BackColor = Color.Ivory


        Option事業情報.ForeColor = SystemColors.ControlText
        Option仕訳伝票入力.ForeColor = SystemColors.ControlText
        Option合計試算表.ForeColor = SystemColors.ControlText
        Option決算伝票入力.ForeColor = SystemColors.ControlText
        Option決算伝票更新.ForeColor = SystemColors.ControlText
        Option決算諸表.ForeColor = SystemColors.ControlText

        Option事業情報.BackColor = Color.Transparent
        Option仕訳伝票入力.BackColor = Color.Ivory
        Option合計試算表.BackColor = Color.Ivory
        Option決算伝票入力.BackColor = Color.Transparent
        Option決算伝票更新.BackColor = Color.Transparent
        Option決算諸表.BackColor = Color.Transparent


    End Sub

    Private Sub Option合計試算表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option合計試算表.Click

        proflg = 4
        コメント.Text = "合計試算表の作成："
        PanelPROJECT.BackColor = Color.Transparent
        PanelDAILY.BackColor = Color.Ivory
        PanelYEARLY.BackColor = Color.Transparent

        Option合計試算表.ForeColor = Color.Firebrick
        Option合計試算表.BackColor = Color.Ivory


        Option事業情報.ForeColor = SystemColors.ControlText
        Option仕訳伝票入力.ForeColor = SystemColors.ControlText
        Option仕訳伝票更新.ForeColor = SystemColors.ControlText
        Option決算伝票入力.ForeColor = SystemColors.ControlText
        Option決算伝票更新.ForeColor = SystemColors.ControlText
        Option決算諸表.ForeColor = SystemColors.ControlText

        Option事業情報.BackColor = Color.Transparent
        Option仕訳伝票入力.BackColor = Color.Ivory
        Option仕訳伝票更新.BackColor = Color.Ivory
        Option決算伝票入力.BackColor = Color.Transparent
        Option決算伝票更新.BackColor = Color.Transparent
        Option決算諸表.BackColor = Color.Transparent


    End Sub

    Private Sub Option決算伝票入力_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option決算伝票入力.Click

        proflg = 5
        コメント.Text = "決算伝票の入力："
        PanelPROJECT.BackColor = Color.Transparent
        PanelDAILY.BackColor = Color.Transparent
        PanelYEARLY.BackColor = Color.Ivory

        Option決算伝票入力.ForeColor = Color.Firebrick
        Option決算伝票入力.BackColor = Color.Ivory


        Option事業情報.ForeColor = SystemColors.ControlText
        Option仕訳伝票入力.ForeColor = SystemColors.ControlText
        Option仕訳伝票更新.ForeColor = SystemColors.ControlText
        Option合計試算表.ForeColor = SystemColors.ControlText
        Option決算伝票更新.ForeColor = SystemColors.ControlText
        Option決算諸表.ForeColor = SystemColors.ControlText

        Option事業情報.BackColor = Color.Transparent
        Option仕訳伝票入力.BackColor = Color.Transparent
        Option仕訳伝票更新.BackColor = Color.Transparent
        Option合計試算表.BackColor = Color.Transparent
        ' Yearly selections tint the other yearly options Ivory, the same way the daily handlers
        ' do.
        Option決算伝票更新.BackColor = Color.Ivory
        Option決算諸表.BackColor = Color.Ivory


    End Sub

    Private Sub Option決算伝票更新_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option決算伝票更新.Click

        proflg = 6
        コメント.Text = "決算伝票の更新・削除："
        PanelPROJECT.BackColor = Color.Transparent
        PanelDAILY.BackColor = Color.Transparent
        PanelYEARLY.BackColor = Color.Ivory

        Option決算伝票更新.ForeColor = Color.Firebrick
        Option決算伝票更新.BackColor = Color.Ivory


        Option事業情報.ForeColor = SystemColors.ControlText
        Option仕訳伝票入力.ForeColor = SystemColors.ControlText
        Option仕訳伝票更新.ForeColor = SystemColors.ControlText
        Option合計試算表.ForeColor = SystemColors.ControlText
        Option決算伝票入力.ForeColor = SystemColors.ControlText
        Option決算諸表.ForeColor = SystemColors.ControlText

        Option事業情報.BackColor = Color.Transparent
        Option仕訳伝票入力.BackColor = Color.Transparent
        Option仕訳伝票更新.BackColor = Color.Transparent
        Option合計試算表.BackColor = Color.Transparent
        Option決算伝票入力.BackColor = Color.Ivory
        Option決算諸表.BackColor = Color.Ivory


    End Sub

    Private Sub Option決算諸表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option決算諸表.Click

        proflg = 7
        コメント.Text = "決算諸表の作成："
        PanelPROJECT.BackColor = Color.Transparent
        PanelDAILY.BackColor = Color.Transparent
        PanelYEARLY.BackColor = Color.Ivory

        Option決算諸表.ForeColor = Color.Firebrick
        Option決算諸表.BackColor = Color.Ivory


        Option事業情報.ForeColor = SystemColors.ControlText
        Option仕訳伝票入力.ForeColor = SystemColors.ControlText
        Option仕訳伝票更新.ForeColor = SystemColors.ControlText
        Option合計試算表.ForeColor = SystemColors.ControlText
        Option決算伝票入力.ForeColor = SystemColors.ControlText
        Option決算伝票更新.ForeColor = SystemColors.ControlText

        Option事業情報.BackColor = Color.Transparent
        Option仕訳伝票入力.BackColor = Color.Transparent
        Option仕訳伝票更新.BackColor = Color.Transparent
        Option合計試算表.BackColor = Color.Transparent
        Option決算伝票入力.BackColor = Color.Ivory
        Option決算伝票更新.BackColor = Color.Ivory


    End Sub


    Function init入力者() As Integer


    End Function


    ''' <summary>
    ''' Fills the lookup tables the child forms read. If startdate falls in year Y and dateend in
    ''' year Z, T年度表 rows 0 to Z-Y+2 hold the years Y-1 through Z+1.
    ''' </summary>
    Public Sub Sinityyyymm()
        Dim i As Short
        Dim j As Short
        Dim k As Short

        k = 0
        For j = Year(startdate) - 1 To Year(dateend) + 1
            T年度表(k, 0) = CStr(j)
            k = k + 1
        Next

        ' T月別表 rows 0–11 hold "1"–"12" beside "01"–"12". Rows 12–23 hold "13"–"24" beside
        ' "翌01"–"翌12", the months of the following year; row 14, for example, is "15" and "翌03".
        k = 0
        For j = 1 To 12
            T月別表(k, 0) = CStr(j)
            T月別表(k, 1) = Format(j, "00")
            k = k + 1
        Next
        For j = 1 To 12
            T月別表(k, 0) = CStr(j + 12)
            T月別表(k, 1) = "翌" & Format(j, "00")
            k = k + 1
        Next


    End Sub

    '決算日付の設定
    Public Sub initdate(ByVal argdate As Date, ByVal argkaisyaNO As String)
        Dim tdate As Date
        Dim y As Integer

        If argkaisyaNO <> "" Then
            Try
                ' The company's own row, which need not be the first one once 事業情報 was reloaded.
                Dim kr As DataRow = jdskaisya.Tables("事業情報").Select("NO=" & CInt(argkaisyaNO))(0)
                ' 創立年月日 and 決算月 are read as strings and converted implicitly, since Option Strict
                ' is off. The Select above turns "007" into "NO=7", and an empty match throws into
                ' the Catch.
                startdate = kr.Item("創立年月日").ToString
                lastmonth = kr.Item("決算月").ToString

                ' Picks the latest fiscal year whose closing month is not after argdate's month.
                ' With closing month 3: an argdate in month 3 gives nextdatestart on the first of
                ' month 4 via AddMonths. An argdate in month 5 also gives the first of month 4 of
                ' the same year. With closing month 9 and an argdate in month 5, nextdatestart is
                ' the first of month 10 of the previous year.
                If argdate.Month = lastmonth Then
                    nextdatestart = CDate(argdate.AddMonths(1).Year.ToString & "/" & argdate.AddMonths(1).Month.ToString & "/01")
                ElseIf argdate.Month > lastmonth Then
                    nextdatestart = CDate(argdate.Year.ToString & "/" & (lastmonth + 1).ToString & "/01")
                Else
                    ' A closing month of 12 would make lastmonth + 1 equal 13, so January 1 of the
                    ' same year is built instead.
                    If lastmonth = 12 Then
                        nextdatestart = CDate(argdate.Year.ToString & "/01/01")
                    Else
                        nextdatestart = CDate(argdate.AddYears(-1).Year.ToString & "/" & (lastmonth + 1).ToString & "/01")
                    End If
                End If
                ' The period is the twelve months before nextdatestart, ending on the day before
                ' it.
                datestart = nextdatestart.AddYears(-1)
                dateend = nextdatestart.AddDays(-1)
                stryear = datestart.Year
                ' strterm labels the period by its starting year. stryear1 and stryear2 are the
                ' start and end years, which differ unless the year closes in December.
                strterm = stryear & "年度"
                stryear1 = stryear
                stryear2 = nextdatestart.Year


            Catch myx As Exception

                ' Any failure, such as an empty 決算月 or 創立年月日, falls back to the whole-period
                ' range.
                y = argdate.Year - 1
                ' Whole-period range: from January 1 of the year before argdate through argdate
                ' itself. nextdatestart is the first of the following month, and lastmonth becomes
                ' argdate's month.
                startdate = CDate(y.ToString & "/01/01")
                lastmonth = argdate.Month
                datestart = startdate
                dateend = argdate
                tdate = dateend.AddMonths(1)
                nextdatestart = CDate(tdate.Year.ToString & "/" & tdate.Month.ToString & "/01")


                stryear = datestart.Year
                strterm = "全期"
                stryear1 = stryear
                stryear2 = nextdatestart.Year

            End Try
        Else

            ' Without a company number, as in sample mode, the same whole-period range is used.
            y = argdate.Year - 1
            startdate = CDate(y.ToString & "/01/01")
            lastmonth = argdate.Month
            datestart = startdate
            dateend = argdate
            tdate = dateend.AddMonths(1)
            nextdatestart = CDate(tdate.Year.ToString & "/" & tdate.Month.ToString & "/01")

            stryear = datestart.Year
            strterm = "全期"
            stryear1 = stryear
            stryear2 = nextdatestart.Year

        End If


    End Sub


    ''' <summary>
    ''' Writes the current time into the company row's 記入年月日. It does nothing and returns 0 when
    ''' kaisyaNO is blank.
    ''' </summary>
    Public Function JAactupdatedt() As Integer
        Dim myConnection As SqlConnection
        Dim myCommand As SqlCommand
        Dim skaisyadata As String
        Dim strcommand As String
        Dim kinyudate As Date

        If kaisyaNO = "" Then
            Return 0
        End If

        myConnection = New SqlConnection
        myConnection.ConnectionString = wConnectionString
        myConnection.Open()

        kinyudate = Now
        ' The padded number loses its zeros here, so "007" is sent as "7" in the @no parameter.
        Dim strno As String = CStr(CInt(kaisyaNO))
        strcommand = "UPDATE 事業情報 SET 記入年月日=@kinyu" _
        & " WHERE NO=@no"

        ' An exception from the UPDATE is caught inside this Try. The connection is still closed
        ' afterwards and 0 is returned.
        Try
            myCommand = New SqlCommand(strcommand)
            myCommand.Connection = myConnection
            myCommand.CommandType = CommandType.Text
            myCommand.CommandText = strcommand
            myCommand.Parameters.AddWithValue("@kinyu", CStr(kinyudate))
            myCommand.Parameters.AddWithValue("@no", strno)
            myCommand.ExecuteNonQuery()
        Catch skaisyadata_error As Exception
        Finally
            myCommand.Dispose()
            myCommand = Nothing
        End Try

        myConnection.Close()
        myConnection = Nothing

        Return 0

    End Function

    Private Sub LinkLabelLANRIVO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabelLANRIVO.Click
        ' The link is marked visited before the browser is launched.
        LinkLabelLANRIVO.LinkVisited = True

        Try
            System.Diagnostics.Process.Start("http://www.vendor.example")
        Catch ex As System.ComponentModel.Win32Exception
            ' Mono 6 no longer hands a URL on to xdg-open by itself.
            System.Diagnostics.Process.Start("xdg-open", "http://www.vendor.example")
        End Try

    End Sub

End Class
End Namespace
