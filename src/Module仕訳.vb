' Data access and report building for a double-entry journal kept in SQL Server tables named
' 入力用仕訳伝票 plus a company number. Connection details come from the FormCONN dialog or the XML
' settings file and form wConnectionString, which the shared Sconn opens; most queries here run on
' Sconn and need it open. SgetID issues journal IDs as the date in yyyyMMdd form, a two-digit
' sequence and a one-character flag. Reports run in a fixed order: SactunionTvu builds views that
' give one row per amount, SactPreGroup loads them into Sdsgroup, SactSou builds the ledger in
' sdsprint, and SactGoukei and SactSeisan build totals and statements from that ledger.
Namespace siwake
Module Module仕訳
    ''' <summary>
    ''' Opens the shared Sconn with wConnectionString and returns 0, or -1 when SQL Server refuses
    ''' the connection. Only SqlException is caught; other exceptions, such as the
    ''' InvalidOperationException that SqlConnection raises when its connection string is changed
    ''' while it is open, reach the caller.
    ''' </summary>
    Public Function SconnOpen() As Short
        Try
            Sconn.ConnectionString = wConnectionString 'データベースの接続文字列
            Sconn.Open() '接続
            Return (0)
        Catch ex As SqlClient.SqlException
            Return (-1)
        End Try
    End Function

    ''' <summary>
    ''' Closes the shared Sconn; the methods below that run on Sconn need SconnOpen to be called
    ''' again before they can query.
    ''' </summary>
    Public Sub SconnClose()
        Sconn.Close()                                     '切断
    End Sub

    ''' <summary>
    ''' Shows FormCONN modally, prefilled with the current settings, and repeats until server,
    ''' database and user are all filled in; the password may stay empty. On success it builds
    ''' wConnectionString and returns 0. A dialog left with all four fields empty counts as a
    ''' cancel: wConnectionString becomes empty and -1 is returned. Any other partial entry shows a
    ''' message and opens the dialog again, so the loop ends only on these two outcomes.
    ''' </summary>
    Public Function SetSconn(ByVal parform As System.Windows.Forms.Form) As Integer
        Dim Sform As New FormCONN

        Dim blnNext As Boolean
        Do
            With Sform
                ' The boxes are refilled from the shared values on each pass, so after an
                ' incomplete entry the user sees what was typed the last time.
                Sform.PCname.Text = wDataSourceString
                Sform.DBname.Text = wInitialCatalogString
                Sform.USname.Text = wUserIDString
                Sform.Pass.Text = wPasswordString
                Sform.Pass.PasswordChar = "*"c
                Sform.ShowDialog(parform)
            End With
            ' The values are read from the form's properties after ShowDialog returns, and they
            ' overwrite the shared settings even when the entry turns out to be incomplete.
            wDataSourceString = Sform.DataSourceString
            wInitialCatalogString = Sform.InitialCatalogString
            wUserIDString = Sform.UserIDString
            wPasswordString = Sform.PasswordString
            '次の画面に進めるか判断
            blnNext = ((wDataSourceString <> "") And (wInitialCatalogString <> "") And (wUserIDString <> ""))
            If blnNext = True Then
                ' Example: server (local), database siwake, user sa and an empty password give
                ' server=(local);database=siwake;uid=sa;pwd=. readini仕訳 builds the same format.
                wConnectionString = "server=" & wDataSourceString & ";database=" & wInitialCatalogString & ";uid=" & wUserIDString & ";pwd=" & wPasswordString '接続文字列作成
            Else
                ' Only a fully blank dialog ends the loop with -1; a blank password with the other
                ' three filled in passes the check above instead and never reaches here.
                If (wDataSourceString = "" And wInitialCatalogString = "" And wUserIDString = "" And wPasswordString = "") Then   'false=閉じる　true=つぎへ
                    wConnectionString = ""
                    Sform.Close() : Sform = Nothing
                    Return (-1)
                Else
                    ' Reached when some but not all of server, database and user are filled in;
                    ' the Loop condition then sends control back to show the dialog again.
                    MsgBox("データベースの接続情報を正確に入力してください。")
                End If
            End If

        Loop Until blnNext = True

        ' Both exits close the form and drop the reference; the form object is created once and
        ' reused on every pass of the loop.
        Sform.Close() : Sform = Nothing
        Return (0)
    End Function

    ''' <summary>
    ''' Creates the company's journal table 入力用仕訳伝票 plus argNO on the shared Sconn, returning 0, or
    ''' -1 on any exception, for example when the table already exists. Each entry row holds up to
    ''' three debit and three credit lines, each made of an account ID, a sub-account ID and an
    ''' amount; NO is an identity key numbered from 1.
    ''' </summary>
    Public Function Sadptcreate(ByVal argNO As String) As Integer
        Dim Spadpt As New SqlClient.SqlDataAdapter
        Spadpt.SelectCommand = New SqlClient.SqlCommand
        Spadpt.SelectCommand.CommandType = CommandType.Text 'テーブルから直接
        Spadpt.SelectCommand.Connection = Sconn

        ' The amount columns are declared decimal with no precision, which SQL Server takes as
        ' decimal(18,0), so stored amounts are whole numbers; the report methods below read them
        ' with CInt.
        Dim Sselect As String = "CREATE TABLE 入力用仕訳伝票" & argNO & "(NO bigint PRIMARY KEY IDENTITY (1, 1),日付 datetime NOT NULL,仕訳ID varchar(12) NOT NULL,社員ID nchar(3),所属ID nchar(2),業務ID nchar(2),借方勘定科目ID1 nchar(3),借方勘定科目補助ID1 nchar(2),借方金額1 decimal,借方勘定科目ID2 nchar(3),借方勘定科目補助ID2 nchar(2),借方金額2 decimal,借方勘定科目ID3 nchar(3),借方勘定科目補助ID3 nchar(2),借方金額3 decimal,貸方勘定科目ID1 nchar(3),貸方勘定科目補助ID1 nchar(2),貸方金額1 decimal,貸方勘定科目ID2 nchar(3),貸方勘定科目補助ID2 nchar(2),貸方金額2 decimal,貸方勘定科目ID3 nchar(3),貸方勘定科目補助ID3 nchar(2),貸方金額3 decimal,備考 varchar(100),記入日 datetime NOT NULL,RecordID char(1) NOT NULL) "

        Try
            Spadpt.SelectCommand.CommandText = Sselect
            ' Fill serves only to run the statement: CREATE TABLE returns no result set, so no
            ' table is added to the shared Sds.
            Spadpt.Fill(Sds, "仕訳伝票" & argNO)
            Return (0)
        Catch ex As Exception
            Return (-1)
        Finally
            Spadpt.Dispose() : Spadpt = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads table 仕訳伝票 from the XML file argxml and inserts each of its rows into the company
    ''' table. Column names come from the XML and are bracket-quoted. Every value is sent as a
    ''' string parameter, which SQL Server converts to the column type, or as NULL when missing.
    ''' Each row is a separate statement with no transaction, so a failure returns -1 with the
    ''' earlier rows already stored. An empty table inserts nothing and returns 0.
    ''' </summary>
    Public Function Sadptinsert(ByVal argNO As String, ByVal argxml As String) As Integer
        ' Sdswk is local to this call, so the tables read from the XML never reach the shared Sds.
        Dim Sdswk As New DataSet
        Dim Sadpt As New SqlClient.SqlDataAdapter
        Dim Scmd As New SqlClient.SqlCommand
        Dim Sinsert As String
        Dim scol As Long
        Dim srow As Long
        Dim StrColumn As String
        Dim StrValue As String

        Try
            ' Scmd runs on the shared Sconn, which must already be open; otherwise ExecuteNonQuery
            ' below throws and the method returns -1.
            Scmd.Connection = Sconn 'データベース接続
            Scmd.CommandType = CommandType.Text 'テーブルから直接
            Sdswk.Clear()
            ' ReadXml infers the table and column layout from the file when it carries no schema.
            ' If the file has no 仕訳伝票 table, Tables("仕訳伝票") yields Nothing, the next line throws,
            ' and -1 is returned with nothing inserted.
            Sdswk.ReadXml(argxml)
            scol = Sdswk.Tables("仕訳伝票").Columns.Count 'フィールド数
            srow = Sdswk.Tables("仕訳伝票").Rows.Count 'レコード数
            ' One INSERT is built and run per row; the column list is rebuilt each time even
            ' though it is the same for every row of the table.
            For cntr As Integer = 0 To srow - 1 'レコード数だけ繰り返し
                StrColumn = "" : StrValue = ""
                ' Scmd is reused for every row, so the previous row's @p0, @p1 and further
                ' parameters are removed before this row's are added.
                Scmd.Parameters.Clear()
                For cntc As Integer = 0 To scol - 1 'フィールド数だけ繰り返し
                    ' A column named a]b is written as [a]]b], so a closing bracket in a name
                    ' cannot end the quoted identifier early.
                    StrColumn += "[" & Replace(Sdswk.Tables("仕訳伝票").Columns.Item(cntc).ColumnName, "]", "]]") & "]"
                    ' Placeholder numbers follow column positions, so the n-th column name and @pn
                    ' always pair up.
                    StrValue += "@p" & cntc
                    ' A field missing from the row stays NULL; empty text would not convert to a number.
                    Scmd.Parameters.Add(New SqlClient.SqlParameter("@p" & cntc, If(IsDBNull(Sdswk.Tables("仕訳伝票").Rows(cntr).Item(cntc)), CObj(DBNull.Value), "" & Sdswk.Tables("仕訳伝票").Rows(cntr).Item(cntc))))
                    ' The separator goes only between items. With three columns 日付, 仕訳ID and 記入日
                    ' the two lists end as [日付],[仕訳ID],[記入日] and @p0,@p1,@p2.
                    If cntc < scol - 1 Then
                        StrColumn += ","
                        StrValue += ","
                    End If
                Next
                ' Example with argNO 01: INSERT INTO 入力用仕訳伝票01 ([日付],[仕訳ID],[記入日]) VALUES
                ' (@p0,@p1,@p2). A table with no columns gives empty lists, which SQL Server
                ' rejects, so -1 is returned.
                Sinsert = "INSERT INTO 入力用仕訳伝票" & argNO & " (" & StrColumn & ") VALUES (" & StrValue & ") "
                Scmd.CommandText = Sinsert
                Scmd.ExecuteNonQuery()
            Next
            StrColumn = Nothing : StrValue = Nothing
            Return (0)
        Catch ex As Exception
            Return (-1)
        Finally
            ' Only the command and the work dataset are disposed; the shared Sconn stays open for
            ' the caller.
            Scmd.Dispose()
            Sdswk.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Moves the unsuffixed table 入力用仕訳伝票 to the company's table by copying it with SELECT INTO and
    ''' then dropping the original. SELECT INTO creates its target, so the call returns -1 if
    ''' 入力用仕訳伝票 plus argNO already exists; the original then stays in place because the drop is
    ''' never reached.
    ''' </summary>
    Public Function Sadptcopy(ByVal argNO As String) As Integer
        Dim Spadpt As New SqlClient.SqlDataAdapter
        Spadpt.SelectCommand = New SqlClient.SqlCommand
        Spadpt.SelectCommand.CommandType = CommandType.Text 'テーブルから直接
        Spadpt.SelectCommand.Connection = Sconn

        ' SELECT INTO returns no rows, so Fill runs it without adding a table to Sds.
        Dim Sselect As String = "SELECT * INTO 入力用仕訳伝票" & argNO & " FROM 入力用仕訳伝票"

        Try
            Spadpt.SelectCommand.CommandText = Sselect
            Spadpt.Fill(Sds, "仕訳伝票" & argNO)
        Catch ex As Exception
            Return (-1)
        Finally
            Spadpt.Dispose()
        End Try

        ' A fresh adapter is built for the second statement because the first one was disposed in
        ' the Finally above.
        Spadpt = New SqlClient.SqlDataAdapter
        Spadpt.SelectCommand = New SqlClient.SqlCommand
        Spadpt.SelectCommand.CommandType = CommandType.Text 'テーブルから直接
        Spadpt.SelectCommand.Connection = Sconn
        Sselect = "DROP TABLE 入力用仕訳伝票"
        Try
            Spadpt.SelectCommand.CommandText = Sselect
            ' The shared Sds is written to CDir + denpyoini before the drop; if writing fails, the
            ' Catch returns -1 and the drop is skipped, so the original table survives.
            Sds.WriteXml(CDir + denpyoini)
            ' Fill with no table name runs DROP TABLE; the copy made above remains as the only
            ' table.
            Spadpt.Fill(Sds)
        Catch ex As Exception
            Return (-1)
        Finally
            Spadpt.Dispose() : Spadpt = Nothing
        End Try

        Return (0)
    End Function
    ''' <summary>
    ''' Fills argds with every row of the company's table, under the DataTable name 仕訳伝票 plus argNO,
    ''' using the caller's adapter. The adapter keeps this SELECT on the shared Sconn after the
    ''' call, so later Fill calls on it repeat the same query. Returns 0, or -1 on a SqlException;
    ''' other exceptions reach the caller.
    ''' </summary>
    Public Function Sadptopen(ByVal argNO As String, ByVal argds As DataSet, ByVal argadpt As SqlClient.SqlDataAdapter) As Integer
        argadpt.SelectCommand = New SqlClient.SqlCommand                                '必須
        argadpt.SelectCommand.Connection = Sconn
        argadpt.SelectCommand.CommandType = CommandType.Text                            'テーブルから直接
        argadpt.SelectCommand.CommandText = "SELECT * FROM 入力用仕訳伝票" & argNO      'データベースから取得
        Try
            argadpt.Fill(argds, "仕訳伝票" & argNO)
            Return (0)
        Catch ex As SqlClient.SqlException
            Return (-1)
        End Try
    End Function


    ''' <summary>
    ''' Issues the next journal ID for getdate: yyyyMMdd, a two-digit sequence, then getflg. The
    ''' query looks in the table of the shared kaisyaNO for IDs that contain that date text and are
    ''' 11 characters long or 12 characters ending in 9, and the first row's ninth and tenth
    ''' characters plus one give the sequence. Example: if that row's sequence is 05, the new ID is
    ''' the date, 06 and getflg; with no match it is the date, 01 and getflg. A sequence of 99 gives
    ''' Format(100, "00") = "100", one character longer.
    ''' </summary>
    Public Function SgetID( _
                                        ByVal getdate As Date, _
                                        ByVal getflg As String _
                                        ) As String
        'IDを新規に取得 フォームの答はStringでもらう

        Dim scnt As Integer
        Dim Sid As String
        Dim sdatestr As String

        sdatestr = Format(getdate, "yyyyMMdd") '文字列に変換

        ' LIKE '%date%' matches the date text anywhere in the ID; ORDER BY 仕訳ID DESC puts the
        ' highest two-digit sequence first among IDs that start with that date.
        Dim Sselect As String = "SELECT * FROM 入力用仕訳伝票" & kaisyaNO & " WHERE 仕訳ID LIKE '%" & sdatestr & "%' " & "AND (LEN(仕訳ID)=11 OR (LEN(仕訳ID)=12 AND RIGHT(仕訳ID, 1)='9')) ORDER BY 仕訳ID DESC"
        Dim Scmd As New SqlClient.SqlCommand(Sselect, Sconn)
        Dim Sadpt As New SqlClient.SqlDataAdapter(Scmd)
        ' This local Sds hides the module's shared Sds, so the lookup leaves the shared dataset
        ' untouched.
        Dim Sds As New DataSet

        Try
            Sadpt.Fill(Sds, "仕訳伝票")
            scnt = Sds.Tables("仕訳伝票").Rows.Count() 'レコード件数を取得

            If scnt > 0 Then
                Dim LastID As String = Sds.Tables("仕訳伝票").Rows(0)("仕訳ID").ToString() '最初の行のデータを取得
                ' CInt throws when those two characters are not digits; the Catch then returns an
                ' empty string, as it does when the query itself fails.
                Dim NextIDNumber As Integer = CInt(Mid(LastID, 9, 2)) + 1
                Sid = sdatestr & Format(NextIDNumber, "00") & getflg
            Else
                ' With no earlier ID for the date, the sequence starts at 01.
                Sid = sdatestr & "01" & getflg
            End If

            Sds.Clear() : Sds = Nothing
            Sadpt.Dispose() : Sadpt = Nothing
            Return Sid
        Catch ex As Exception
            Sds.Clear() : Sds = Nothing
            Sadpt.Dispose() : Sadpt = Nothing
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Adds one to the ninth and tenth characters of getID and keeps the date prefix and everything
    ''' from the eleventh character on. Example: an ID whose sequence is 07 comes back with 08 and
    ''' the same flag. SactSou uses it to number its carry-forward rows one after another. Non-digit
    ''' characters there make CInt throw, and nothing here catches it.
    ''' </summary>
    Public Function SgetIDadd( _
                                        ByVal getID As String _
                                        ) As String
        Dim NextIDNumber As Integer = CInt(Mid(getID, 9, 2)) + 1
        Dim Sid As String = Left(getID, 8) & Format(NextIDNumber, "00") & Mid(getID, 11)

        Return Sid
    End Function

    ''' <summary>
    ''' Returns the entries with 11-character IDs whose eleventh character equals wstr2 and whose
    ''' column fld1 contains wstr1, ordered by ID, in table 選択仕訳伝票 of a new DataSet, or Nothing on
    ''' any error. fld1 is placed into the SQL text as a column name, so it must name a column of
    ''' the table; wstr1 and wstr2 go in as parameters.
    ''' </summary>
    Public Function SgetDS11( _
                                        ByVal fld1 As String, _
                                        ByVal wstr1 As String, _
                                        ByVal wstr2 As String _
                                        ) As DataSet
        'データセットを返す
        Dim Sselect As String = "SELECT NO,日付,仕訳ID,社員ID,所属ID,業務ID, " & _
                                "(借方金額1 + 借方金額2 + 借方金額3) AS 借方合計, " & _
                                "(貸方金額1 + 貸方金額2 + 貸方金額3) AS 貸方合計," & _
                                "備考,記入日,RecordID FROM 入力用仕訳伝票" & kaisyaNO & " WHERE " & _
                                fld1 & " LIKE '%' + @wstr1 + " & _
                                "'%' AND LEN(仕訳ID) = 11 AND " & _
                                "SUBSTRING(仕訳ID,11,1) = @wstr2 " & _
                                "ORDER BY 仕訳ID "


        ' The totals in the text add the three line amounts in SQL; when any of the three is NULL,
        ' SQL Server makes that row's sum NULL.
        Dim Scmd As New SqlClient.SqlCommand(Sselect, Sconn)
        ' wstr1 & "" turns Nothing into an empty string, so the LIKE pattern becomes '%%' and
        ' matches every non-NULL value of fld1.
        Scmd.Parameters.Add(New SqlClient.SqlParameter("@wstr1", wstr1 & ""))
        Scmd.Parameters.Add(New SqlClient.SqlParameter("@wstr2", wstr2 & ""))
        Dim Sadpt As New SqlClient.SqlDataAdapter(Scmd)
        Dim Sds As New DataSet

        Try
            Sadpt.Fill(Sds, "選択仕訳伝票")


            ' The DataSet is returned even when the query finds no rows; Nothing means the query
            ' itself failed.
            Sadpt.Dispose() : Sadpt = Nothing
            Return Sds
        Catch ex As Exception
            Sadpt.Dispose() : Sadpt = Nothing
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same query as SgetDS11 except that it takes 12-character IDs; wstr2 is still compared with
    ''' the eleventh character, which one more character then follows.
    ''' </summary>
    Public Function SgetDS12( _
                                        ByVal fld1 As String, _
                                        ByVal wstr1 As String, _
                                        ByVal wstr2 As String _
                                        ) As DataSet
        'データセットを返す
        Dim Sselect As String = "SELECT NO,日付,仕訳ID,社員ID,所属ID,業務ID, " & _
                                "(借方金額1 + 借方金額2 + 借方金額3) AS 借方合計, " & _
                                "(貸方金額1 + 貸方金額2 + 貸方金額3) AS 貸方合計," & _
                                "備考,記入日,RecordID FROM 入力用仕訳伝票" & kaisyaNO & " WHERE " & _
                                fld1 & " LIKE '%' + @wstr1 + " & _
                                "'%' AND Len(仕訳ID) = 12 AND " & _
                                "Substring(仕訳ID,11,1) = @wstr2 " & _
                                "ORDER BY 仕訳ID "


        Dim Scmd As New SqlClient.SqlCommand(Sselect, Sconn)
        Scmd.Parameters.Add(New SqlClient.SqlParameter("@wstr1", wstr1 & ""))
        Scmd.Parameters.Add(New SqlClient.SqlParameter("@wstr2", wstr2 & ""))
        Dim Sadpt As New SqlClient.SqlDataAdapter(Scmd)
        Dim Sds As New DataSet

        Try
            ' CommandText already holds Sselect from the constructor, so setting it again leaves
            ' the query unchanged.
            Sadpt.SelectCommand.CommandText = Sselect
            Sadpt.Fill(Sds, "選択仕訳伝票")


            Sadpt.Dispose() : Sadpt = Nothing
            Return Sds
        Catch ex As Exception
            Sadpt.Dispose() : Sadpt = Nothing
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the number of rows in the shared kaisyaNO's table plus one, or 1 when the query
    ''' fails, for example when the table does not exist. The count comes from loading every row
    ''' into a local DataSet that is released afterwards.
    ''' </summary>
    Public Function SgetNO() As Long
        Dim scnt As Integer

        Dim Sselect As String = "SELECT * FROM 入力用仕訳伝票" & kaisyaNO '全レコード取得（フィールドは自動的に全部抽出）
        Dim Scmd As New SqlClient.SqlCommand(Sselect, Sconn)
        Dim Sadpt As New SqlClient.SqlDataAdapter(Scmd)
        Dim Sds As New DataSet

        Try
            Sadpt.Fill(Sds, "仕訳伝票")
            '成功時
            scnt = Sds.Tables("仕訳伝票").Rows.Count 'レコード件数を取得
            Sds.Clear() : Sds = Nothing
            Sadpt.Dispose() : Sadpt = Nothing
            Return (scnt + 1)
        Catch ex As Exception
            '失敗
            Sds.Clear() : Sds = Nothing
            Sadpt.Dispose() : Sadpt = Nothing
            Return (1)
        End Try

    End Function

    ''' <summary>
    ''' Creates a database through SQL-DMO on server argserver, logging in as arguser with password
    ''' argpass. argdbname names the database and its data and log files in DAT\ under CDir. Any error
    ''' is swallowed, so callers cannot tell whether the database was created.
    ''' </summary>
    Public Sub defineDB(ByVal argserver As String, ByVal argdbname As String, ByVal arguser As String, ByVal argpass As String)
        'DBを作成する(Createope.vbで読み込む)
        Dim ex As Exception

        ' Any failure below, including CreateObject failing when SQL-DMO is not registered, goes
        ' to the empty Catch; DisConnect is then skipped as well.
        Try
            ' These are late-bound COM objects, so their members are resolved only at run time and
            ' a wrong member name surfaces as an error that the Catch swallows.
            Dim SqlSer As Object = CreateObject("SQLDMO.SQLServer") 'SQL-DMO OBJ
            Dim sqlDB As Object = CreateObject("SQLDMO.Database")
            Dim sqlDBfile As Object = CreateObject("SQLDMO.DBFile")
            Dim sqlLogFile As Object = CreateObject("SQLDMO.LogFile")

            SqlSer.Connect(argserver, arguser, argpass) 'DBに接続("localhost,"sa",""

            'Create new Database through SQL-DMO
            sqlDBfile.Name = argdbname & "_dat" 'parameter2=DBname "ABC_dat"
            ' Data and log files go under CDir + CDirDAT; with argdbname ABC they are ABC_dat.mdf
            ' and ABC_log.ldf.
            sqlDBfile.PhysicalName = CDir + CDirDAT & argdbname & "_dat.mdf"
            sqlDBfile.PrimaryFile = True
            sqlDBfile.FileGrowthType = 0
            sqlDBfile.FileGrowth = 1
            ' The files must be attached to the Database object before Databases.Add, which is the
            ' step that creates the database on the server with them.
            sqlDB.FileGroups("PRIMARY").DBFiles.Add(sqlDBfile)

            sqlLogFile.Name = argdbname & "_log"
            sqlLogFile.PhysicalName = CDir + CDirDAT & argdbname & "_log.ldf"
            sqlDB.TransactionLog.LogFiles.Add(sqlLogFile)

            sqlDB.Name = argdbname
            SqlSer.Databases.Add(sqlDB)
            SqlSer.DisConnect()

        Catch ex
        End Try

    End Sub

    ''' <summary>
    ''' Runs osql three times as the sa login with the stored password: an empty query, CREATE
    ''' DATABASE for wInitialCatalogString, and USE of it. Shell starts each process and returns
    ''' without waiting for it, so 0 means the three processes were started, not that the database
    ''' exists; -1 comes only from Shell itself failing, for example when osql cannot be found.
    ''' </summary>
    Public Function identDB() As Integer
        Dim Sstr As String

        Try
            Sstr = "osql -U sa -P "
            Sstr += QuoteArg(wPasswordString)
            ' The first command's query is a single space, so it runs no statement.
            Sstr += " -Q"" "" "
            Shell(Sstr, AppWinStyle.MinimizedFocus)
        Catch ex As Exception
            Return (-1)
        End Try

        Try
            Sstr = "osql -U sa -P "
            Sstr += QuoteArg(wPasswordString)
            ' For database siwake the query part becomes -Q"CREATE DATABASE [siwake] ", with
            ' QuoteName guarding the name inside the SQL and QuoteArg keeping the whole query as
            ' one argument.
            Sstr += " -Q" & QuoteArg("CREATE DATABASE " & QuoteName(wInitialCatalogString) & " ") & " "
            Shell(Sstr, AppWinStyle.MinimizedFocus)
        Catch ex As Exception
            Return (-1)
        End Try

        Try
            Sstr = "osql -U sa -P "
            Sstr += QuoteArg(wPasswordString)
            Sstr += " -Q" & QuoteArg("USE " & QuoteName(wInitialCatalogString) & " ") & " "
            Shell(Sstr, AppWinStyle.MinimizedFocus)
        Catch ex As Exception
            Return (-1)
        End Try

        Return (0)
    End Function

    ''' <summary>
    ''' The number of rows in the grid's list. Mono reports row 0 as the current row of an empty
    ''' grid, so the row index alone does not tell whether a row is there.
    ''' </summary>
    Public Function S一覧件数(ByVal grid As DataGrid) As Integer
        ' Asks the grid's BindingContext for the manager of the same DataSource and DataMember
        ' pair the grid is bound through, so the count is that of the list the grid shows.
        Return grid.BindingContext(grid.DataSource, grid.DataMember).Count
    End Function

    ''' <summary>
    ''' Mono's DataGrid starts or ends an edit of its list when the focus enters or leaves it, and
    ''' fails on a cleared (DataSource = Nothing) or empty one; such a grid gets a list that takes
    ''' no rows.
    ''' </summary>
    Public Sub S空一覧(ByVal grid As DataGrid)
        ' OrElse keeps S一覧件数 from being called for a grid with no DataSource. An empty Object
        ' array is a list with no items, so the grid gets a DataSource to bind to but no rows.
        If grid.DataSource Is Nothing OrElse S一覧件数(grid) = 0 Then grid.DataSource = New Object() {}
    End Sub

    ''' <summary>
    ''' Bracket-quotes a SQL Server identifier, doubling each closing bracket: a]b becomes [a]]b].
    ''' "" &amp; name turns Nothing into an empty string, giving [].
    ''' </summary>
    Private Function QuoteName(ByVal name As String) As String
        Return "[" & Replace("" & name, "]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Quotes one command-line argument the way the Microsoft C runtime splits a command line:
    ''' backslashes are literal except before a double quote, where 2n backslashes stand for n and
    ''' 2n+1 for n plus a literal quote. Examples: a"b becomes "a\"b", a\"b becomes "a\\\"b", and a
    ''' value ending in one backslash gets it doubled before the closing quote.
    ''' </summary>
    Private Function QuoteArg(ByVal arg As String) As String
        Dim sb As New System.Text.StringBuilder
        ' Counts backslashes read but not yet written; how many to write depends on whether a
        ' quote, another character or the end comes next.
        Dim backslashes As Integer = 0
        sb.Append(""""c)
        For Each c As Char In "" & arg
            If c = "\"c Then
                backslashes += 1
            ElseIf c = """"c Then
                ' n backslashes before a quote become 2n+1: 2n for the backslashes themselves and
                ' one more to make the quote literal.
                sb.Append("\"c, backslashes * 2 + 1)
                sb.Append(""""c)
                backslashes = 0
            Else
                ' Before any other character the held backslashes are written unchanged.
                sb.Append("\"c, backslashes)
                sb.Append(c)
                backslashes = 0
            End If
        Next
        ' Trailing backslashes are doubled so that the closing quote added next is not read as a
        ' literal one.
        sb.Append("\"c, backslashes * 2)
        sb.Append(""""c)
        Return sb.ToString()
    End Function

    Public Function SactunionTvu() As Integer
        ' This local Sconn hides the shared one, so the shared connection is neither used nor
        ' closed here; Sds in the Fill calls below is still the shared dataset.
        Dim Sconn As New SqlClient.SqlConnection
        Dim Sadpt As SqlClient.SqlDataAdapter
        '                       SqlConnectionのインスタンスを生成し、
        Sconn.ConnectionString = wConnectionString 'データベースの接続文字列
        ' Open sits outside any Try, so a bad connection string or an unreachable server throws to
        ' the caller instead of returning -1.
        Sconn.Open() '接続

        Sadpt = New SqlClient.SqlDataAdapter
        Sadpt.SelectCommand = New SqlClient.SqlCommand
        Sadpt.SelectCommand.CommandType = CommandType.Text 'テーブルから直接
        Sadpt.SelectCommand.Connection = Sconn

        Try
            ' Existing views are dropped first because CREATE VIEW fails on a name that already
            ' exists; the empty Catch lets a run where they do not exist yet go on.
            Dim Sdrop As String = "drop view 総勘定元帳v1,総勘定元帳v2,総勘定元帳v3,総勘定元帳v4,総勘定元帳v5,総勘定元帳v6,総勘定元帳vu"
            Sadpt.SelectCommand.CommandText = Sdrop
            ' DDL returns no result set, so this Fill and the ones below only run their statements
            ' and add no rows to Sds.
            Sadpt.Fill(Sds)
        Catch ex As Exception

        Finally
        End Try

        ' Catch ex1 and the others below assign the caught exception to these pre-declared
        ' variables, one per block.
        Dim ex1, ex2, ex3, ex4, ex5, ex6, ex7 As Exception

        Try
            ' The LEFT OUTER JOIN keeps entry lines whose account and sub-account pair is missing
            ' from 勘定科目表, with NULL 科目区分 and 科目名. The WHERE drops zero and NULL amounts, since
            ' NULL <> 0 is not true.
            Dim Sview As String = "create view 総勘定元帳v1 as " & _
                                    "SELECT " & _
                                    "入力用仕訳伝票" & kaisyaNO & ".日付," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".仕訳ID," & _
                                    "1 AS 仕訳明細NO," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".借方勘定科目ID1 AS 借方科目ID," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".借方勘定科目補助ID1 AS 借方科目補助ID," & _
                                    "勘定科目表.科目区分 AS 借方科目区分," & _
                                    "勘定科目表.科目名 AS 借方科目名," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".借方金額1 AS 借方金額," & _
                                    "'' AS 貸方科目ID," & _
                                    "'' AS 貸方科目補助ID," & _
                                    "'' AS 貸方科目区分," & _
                                    "'' AS 貸方科目名," & _
                                    "0 AS 貸方金額," & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".備考 AS 備考 " & _
                                    "FROM dbo.入力用仕訳伝票" & kaisyaNO & _
                                    " LEFT OUTER JOIN dbo.勘定科目表 ON " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".借方勘定科目補助ID1 = dbo.勘定科目表.補助科目ID AND " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".借方勘定科目ID1 = dbo.勘定科目表.科目ID " & _
                                    "WHERE " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".借方金額1 <> 0 AND LEN(dbo.入力用仕訳伝票" & kaisyaNO & ".仕訳ID) = 11"

            Sadpt.SelectCommand.CommandText = Sview
            Sadpt.Fill(Sds, "総勘定元帳1")
        Catch ex1
            ' A failure of this drop is not caught and ends the method with an exception.
            Dim Sdrop1 As String = "drop view IF EXISTS 総勘定元帳v1"
            Sadpt.SelectCommand.CommandText = Sdrop1
            Sadpt.Fill(Sds)
        Finally
        End Try

        Try
            Dim Sview As String = "create view 総勘定元帳v2 as " & _
                                    "SELECT " & _
                                    "入力用仕訳伝票" & kaisyaNO & ".日付," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".仕訳ID," & _
                                    "2 AS 仕訳明細NO," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".借方勘定科目ID2 AS 借方科目ID," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".借方勘定科目補助ID2 AS 借方科目補助ID," & _
                                    "勘定科目表.科目区分 AS 借方科目区分," & _
                                    "勘定科目表.科目名 AS 借方科目名," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".借方金額2 AS 借方金額," & _
                                    "'' AS 貸方科目ID," & _
                                    "'' AS 貸方科目補助ID," & _
                                    "'' AS 貸方科目区分," & _
                                    "'' AS 貸方科目名," & _
                                    "0 AS 貸方金額," & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".備考 AS 備考 " & _
                                    "FROM dbo.入力用仕訳伝票" & kaisyaNO & _
                                    " LEFT OUTER JOIN dbo.勘定科目表 ON " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".借方勘定科目補助ID2 = dbo.勘定科目表.補助科目ID AND " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".借方勘定科目ID2 = dbo.勘定科目表.科目ID " & _
                                    "WHERE " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".借方金額2 <> 0 AND LEN(dbo.入力用仕訳伝票" & kaisyaNO & ".仕訳ID) = 11"

            Sadpt.SelectCommand.CommandText = Sview
            Sadpt.Fill(Sds, "総勘定元帳2")
        Catch ex2
            Dim Sdrop As String = "drop view IF EXISTS 総勘定元帳v2"
            Sadpt.SelectCommand.CommandText = Sdrop
            Sadpt.Fill(Sds)
        Finally
        End Try

        Try
            Dim Sview As String = "create view 総勘定元帳v3 as " & _
                                    "SELECT " & _
                                    "入力用仕訳伝票" & kaisyaNO & ".日付," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".仕訳ID," & _
                                    "3 AS 仕訳明細NO," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".借方勘定科目ID3 AS 借方科目ID," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".借方勘定科目補助ID3 AS 借方科目補助ID," & _
                                    "勘定科目表.科目区分 AS 借方科目区分," & _
                                    "勘定科目表.科目名 AS 借方科目名," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".借方金額3 AS 借方金額," & _
                                    "'' AS 貸方科目ID," & _
                                    "'' AS 貸方科目補助ID," & _
                                    "'' AS 貸方科目区分," & _
                                    "'' AS 貸方科目名," & _
                                    "0 AS 貸方金額," & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".備考 AS 備考 " & _
                                    "FROM dbo.入力用仕訳伝票" & kaisyaNO & _
                                    " LEFT OUTER JOIN dbo.勘定科目表 ON " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".借方勘定科目補助ID3 = dbo.勘定科目表.補助科目ID AND " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".借方勘定科目ID3 = dbo.勘定科目表.科目ID " & _
                                    "WHERE " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".借方金額3 <> 0 AND LEN(dbo.入力用仕訳伝票" & kaisyaNO & ".仕訳ID) = 11"

            Sadpt.SelectCommand.CommandText = Sview
            Sadpt.Fill(Sds, "総勘定元帳3")
        Catch ex3
            Dim Sdrop As String = "drop view IF EXISTS 総勘定元帳v3"
            Sadpt.SelectCommand.CommandText = Sdrop
            Sadpt.Fill(Sds)
        Finally
        End Try

        Try
            Dim Sview As String = "create view 総勘定元帳v4 as " & _
                                    "SELECT " & _
                                    "入力用仕訳伝票" & kaisyaNO & ".日付," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".仕訳ID," & _
                                    "4 AS 仕訳明細NO," & _
                                    "'' AS 借方科目ID," & _
                                    "'' AS 借方科目補助ID," & _
                                    "'' AS 借方科目区分," & _
                                    "'' AS 借方科目名," & _
                                    " 0 AS 借方金額," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目ID1 AS 貸方科目ID," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目補助ID1 AS 貸方科目補助ID," & _
                                    "勘定科目表.科目区分 AS 貸方科目区分," & _
                                    "勘定科目表.科目名 AS 貸方科目名," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".貸方金額1 AS 貸方金額," & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".備考 AS 備考 " & _
                                    "FROM dbo.入力用仕訳伝票" & kaisyaNO & _
                                    " LEFT OUTER JOIN dbo.勘定科目表 ON " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目ID1 = dbo.勘定科目表.科目ID AND " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目補助ID1 = dbo.勘定科目表.補助科目ID " & _
                                    "WHERE " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".貸方金額1 <> 0 AND LEN(dbo.入力用仕訳伝票" & kaisyaNO & ".仕訳ID) = 11"

            Sadpt.SelectCommand.CommandText = Sview
            Sadpt.Fill(Sds, "総勘定元帳4")
        Catch ex4
            Dim Sdrop As String = "drop view IF EXISTS 総勘定元帳v4"
            Sadpt.SelectCommand.CommandText = Sdrop
            Sadpt.Fill(Sds)
        Finally
        End Try

        Try
            Dim Sview As String = "create view 総勘定元帳v5 as " & _
                                    "SELECT " & _
                                    "入力用仕訳伝票" & kaisyaNO & ".日付," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".仕訳ID," & _
                                    "5 AS 仕訳明細NO," & _
                                    "'' AS 借方科目ID," & _
                                    "'' AS 借方科目補助ID," & _
                                    "'' AS 借方科目区分," & _
                                    "'' AS 借方科目名," & _
                                    " 0 AS 借方金額," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目ID2 AS 貸方科目ID," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目補助ID2 AS 貸方科目補助ID," & _
                                    "勘定科目表.科目区分 AS 貸方科目区分," & _
                                    "勘定科目表.科目名 AS 貸方科目名," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".貸方金額2 AS 貸方金額," & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".備考 AS 備考 " & _
                                    "FROM dbo.入力用仕訳伝票" & kaisyaNO & _
                                    " LEFT OUTER JOIN dbo.勘定科目表 ON " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目ID2 = dbo.勘定科目表.科目ID AND " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目補助ID2 = dbo.勘定科目表.補助科目ID " & _
                                    "WHERE " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".貸方金額2 <> 0 AND LEN(dbo.入力用仕訳伝票" & kaisyaNO & ".仕訳ID) = 11"

            Sadpt.SelectCommand.CommandText = Sview
            Sadpt.Fill(Sds, "総勘定元帳5")
        Catch ex5
            Dim Sdrop As String = "drop view IF EXISTS 総勘定元帳v5"
            Sadpt.SelectCommand.CommandText = Sdrop
            Sadpt.Fill(Sds)
        Finally
        End Try

        Try
            Dim Sview As String = "create view 総勘定元帳v6 as " & _
                                    "SELECT " & _
                                    "入力用仕訳伝票" & kaisyaNO & ".日付," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".仕訳ID," & _
                                    "6 AS 仕訳明細NO," & _
                                    "'' AS 借方科目ID," & _
                                    "'' AS 借方科目補助ID," & _
                                    "'' AS 借方科目区分," & _
                                    "'' AS 借方科目名," & _
                                    " 0 AS 借方金額," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目ID3 AS 貸方科目ID," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目補助ID3 AS 貸方科目補助ID," & _
                                    "勘定科目表.科目区分 AS 貸方科目区分," & _
                                    "勘定科目表.科目名 AS 貸方科目名," & _
                                    "入力用仕訳伝票" & kaisyaNO & ".貸方金額3 AS 貸方金額," & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".備考 AS 備考 " & _
                                    "FROM dbo.入力用仕訳伝票" & kaisyaNO & _
                                    " LEFT OUTER JOIN dbo.勘定科目表 ON " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目ID3 = dbo.勘定科目表.科目ID AND " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".貸方勘定科目補助ID3 = dbo.勘定科目表.補助科目ID " & _
                                    "WHERE " & _
                                    "dbo.入力用仕訳伝票" & kaisyaNO & ".貸方金額3 <> 0 AND LEN(dbo.入力用仕訳伝票" & kaisyaNO & ".仕訳ID) = 11"

            Sadpt.SelectCommand.CommandText = Sview
            Sadpt.Fill(Sds, "総勘定元帳6")
        Catch ex6
            Dim Sdrop As String = "drop view IF EXISTS 総勘定元帳v6"
            Sadpt.SelectCommand.CommandText = Sdrop
            Sadpt.Fill(Sds)
        Finally
        End Try

        Try
            ' UNION, unlike UNION ALL, also removes rows equal in every column; rows from
            ' different views always differ in 仕訳明細NO. Each part uses SELECT *, so v1 to v6 must
            ' keep the same column order and compatible types for the union to line up.
            Dim Sview As String = "create view 総勘定元帳vu as " & _
                                    "((SELECT * FROM 総勘定元帳v1)union" & _
                                    "(SELECT * FROM 総勘定元帳v2)union" & _
                                    "(SELECT * FROM 総勘定元帳v3)union" & _
                                    "(SELECT * FROM 総勘定元帳v4)union" & _
                                    "(SELECT * FROM 総勘定元帳v5)union" & _
                                    "(SELECT * FROM 総勘定元帳v6))"


            Sadpt.SelectCommand.CommandText = Sview
            Sadpt.Fill(Sds, "総勘定元帳vu")
        Catch ex7
            Dim Sdrop As String = "drop view IF EXISTS 総勘定元帳vu"
            Sadpt.SelectCommand.CommandText = Sdrop
            Sadpt.Fill(Sds)

            ' Only the vu step reports failure; the Finally then disposes the adapter and closes
            ' this connection on both paths.
            Return (-1)
        Finally
            Sadpt.Dispose() : Sadpt = Nothing
            Sconn.Close() : Sconn = Nothing
        End Try


        Return (0)
    End Function

    ''' <summary>
    ''' Loads the ledger lines from vu into Sdsgroup as table pre総勘定元帳, one row per line with a
    ''' single account ID, sub-account, category and name, ordered by ID and line number. Debit
    ''' lines keep their debit amount and credit lines their credit amount, with 0 on the other
    ''' side. Returns 0, or -1 if the query fails, for example when SactunionTvu has not built vu.
    ''' Open is outside the Try, so a connection failure throws instead.
    ''' </summary>
    Public Function SactPreGroup() As Integer
        Dim Sconn As New SqlClient.SqlConnection
        Dim Sadpt As SqlClient.SqlDataAdapter
        '                       SqlConnectionのインスタンスを生成し、
        Sconn.ConnectionString = wConnectionString 'データベースの接続文字列
        Sconn.Open() '接続

        Sadpt = New SqlClient.SqlDataAdapter
        Sadpt.SelectCommand = New SqlClient.SqlCommand
        Sadpt.SelectCommand.CommandType = CommandType.Text 'テーブルから直接
        Sadpt.SelectCommand.Connection = Sconn

        ' Earlier tables are removed so that a repeat call does not add its rows to the pre総勘定元帳
        ' filled last time.
        If Sdsgroup.Tables.Count > 0 Then
            Sdsgroup.Tables.Clear()
        End If

        Try
            Dim Sselect As String = "(SELECT 仕訳ID,仕訳明細NO,日付," & _
                                    "借方科目ID as 科目ID," & _
                                    "借方科目補助ID as 補助科目ID," & _
                                    "借方科目区分 as 科目区分," & _
                                    "借方科目名 as 科目名," & _
                                    "借方金額,0 as 貸方金額,備考 FROM 総勘定元帳vu " & _
                                    "WHERE (貸方金額 = 0 AND LEN(仕訳ID) = 11)) union " & _
                                    "(SELECT 仕訳ID,仕訳明細NO,日付," & _
                                    "貸方科目ID as 科目ID," & _
                                    "貸方科目補助ID as 補助科目ID," & _
                                    "貸方科目区分 as 科目区分," & _
                                    "貸方科目名 as 科目名," & _
                                    "0 as 借方金額,貸方金額,備考 FROM 総勘定元帳vu " & _
                                    "WHERE (借方金額 = 0 AND LEN(仕訳ID) = 11)) " & _
                                    "ORDER BY 仕訳ID,仕訳明細NO"

            Sadpt.SelectCommand.CommandText = Sselect                 'データベースから取得
            Sadpt.Fill(Sdsgroup, "pre総勘定元帳")
        Catch ex As Exception
            ' The error path releases the adapter and its own connection before returning, as the
            ' normal path does below.
            Sadpt.Dispose() : Sadpt = Nothing
            Sconn.Close() : Sconn = Nothing
            Return (-1)

        Finally
        End Try

        Sadpt.Dispose() : Sadpt = Nothing
        Sconn.Close() : Sconn = Nothing
        Return (0)
    End Function

    ''' <summary>
    ''' Builds the totals and balances trial table from the ledger that SactSou stored in sdsprint.
    ''' Rows are sorted by account and sub-account, amounts of each pair are summed, and the balance
    ''' goes to the debit side for categories A and E (debit minus credit) or to the credit side for
    ''' L, C and I (credit minus debit). Example: an A account with debits 500 and 300 and a credit
    ''' of 200 gets totals 800 and 200 and a 借方残高 of 600. The result replaces 合計残高試算表 in sdsprintZ;
    ''' returns 0, or -1 on any error.
    ''' </summary>
    Public Function SactGoukei() As Integer
        Dim srow As Long
        Dim idx As Integer
        Dim Sid As String
        Dim Skbn As String
        Dim Smei As String
        Dim Skind As String

        Dim Sdt As New Dataset合計残高試算表.合計残高試算表DataTable
        ' When the ledger has rows this blank row is replaced before use; when it has none, the
        ' final block below works on it as it is.
        Dim SRw As DataRow = Sdt.NewRow '新しい行
        Dim Sdv As New System.Data.DataView(sdsprint.Tables("総勘定元帳"))

        Dim Sdb, Scr As Long


        ' Sorting puts all rows of one account and sub-account pair next to each other, which the
        ' change check in the loop depends on.
        Sdv.Sort = "科目ID,補助科目ID"
        srow = Sdv.Count

        Try

            idx = 0
            If srow > idx Then

                '最初の一行
                Sid = Trim(Sdv(idx)("科目ID").ToString())
                Skind = Trim(Sdv(idx)("補助科目ID").ToString())
                Skbn = Trim(Sdv(idx)("科目区分").ToString())
                Smei = Trim(Sdv(idx)("科目名").ToString())
                ' Amounts pass through their text and CInt: a NULL amount gives an empty string,
                ' which CInt rejects, and values outside the Integer range overflow; both end in
                ' -1 through the Catch.
                Sdb = CInt(Sdv(idx)("借方金額").ToString())
                Scr = CInt(Sdv(idx)("貸方金額").ToString())

                '二行目
                idx += 1
                ' The first row opens the first group; the loop then starts at the second row.
                SRw = Sdt.NewRow()
                SRw("科目ID") = Sid
                SRw("補助科目ID") = Skind
                SRw("科目区分") = Skbn
                SRw("科目名") = Smei
                SRw("借方金額") = Sdb
                SRw("貸方金額") = Scr
                Sdb = 0 : Scr = 0
                For idx = idx To srow - 1
                    Sid = Trim(Sdv(idx)("科目ID").ToString())
                    Skind = Trim(Sdv(idx)("補助科目ID").ToString())
                    Skbn = Trim(Sdv(idx)("科目区分").ToString())
                    Smei = Trim(Sdv(idx)("科目名").ToString())
                    Sdb = CInt(Sdv(idx)("借方金額").ToString())
                    Scr = CInt(Sdv(idx)("貸方金額").ToString())

                    ' Same pair: add to the open group. A new pair: finish the open group's
                    ' balances, add it to the table, and start a new group from the current row.
                    If SRw("科目ID") = Sid And SRw("補助科目ID") = Skind Then
                        SRw("借方金額") += Sdb
                        SRw("貸方金額") += Scr
                    Else
                        Select Case SRw("科目区分")
                            Case "A"
                                SRw("借方残高") = SRw("借方金額") - SRw("貸方金額")
                                SRw("貸方残高") = 0
                            Case "L"
                                SRw("借方残高") = 0
                                SRw("貸方残高") = SRw("貸方金額") - SRw("借方金額")
                            Case "C"
                                SRw("借方残高") = 0
                                SRw("貸方残高") = SRw("貸方金額") - SRw("借方金額")
                            Case "E"
                                SRw("借方残高") = SRw("借方金額") - SRw("貸方金額")
                                SRw("貸方残高") = 0
                            Case "I"
                                SRw("借方残高") = 0
                                SRw("貸方残高") = SRw("貸方金額") - SRw("借方金額")
                        End Select
                        Sdt.Rows().Add(SRw)

                        SRw = Sdt.NewRow()
                        SRw("科目ID") = Sid
                        SRw("補助科目ID") = Skind
                        SRw("科目区分") = Skbn
                        SRw("科目名") = Smei
                        SRw("借方金額") = Sdb
                        SRw("貸方金額") = Scr

                    End If
                Next
            End If

            ' The last group is still open when the loop ends, because a group is only added when
            ' the next pair starts, so it is finished here.
            Select Case SRw("科目区分")
                Case "A"
                    SRw("借方残高") = SRw("借方金額") - SRw("貸方金額")
                    SRw("貸方残高") = 0
                Case "L"
                    SRw("借方残高") = 0
                    SRw("貸方残高") = SRw("貸方金額") - SRw("借方金額")
                Case "C"
                    SRw("借方残高") = 0
                    SRw("貸方残高") = SRw("貸方金額") - SRw("借方金額")
                Case "E"
                    SRw("借方残高") = SRw("借方金額") - SRw("貸方金額")
                    SRw("貸方残高") = 0
                Case "I"
                    SRw("借方残高") = 0
                    SRw("貸方残高") = SRw("貸方金額") - SRw("借方金額")
            End Select
            Sdt.Rows().Add(SRw)

            '既存のテーブルを削除して新しいのを追加
            If (sdsprintZ.Tables.Contains("合計残高試算表")) Then
                sdsprintZ.Tables.Remove("合計残高試算表")
            End If
            sdsprintZ.Tables.Add(Sdt)

            Sdt.Dispose()
            Sdv.Dispose()

        Catch ex As Exception
            Sdt.Dispose()
            Sdv.Dispose()
            Return (-1)
        Finally
        End Try
        Return (0)
    End Function

    Public Function SactSou() As Integer 'CALCSOU
        Dim srow As Long
        Dim idx As Integer
        Dim Sid As String
        Dim Skmo As String
        Dim Skbn As String
        Dim Smei As String
        Dim Skind As String

        Dim Sdt As New DataSet総勘定元帳.総勘定元帳DataTable
        Dim SRw As DataRow = Sdt.NewRow '新しい行
        Dim Sdv As New System.Data.DataView(Sdsgroup.Tables("pre総勘定元帳"))

        Dim Sdb, Scr As Long

        Dim Sdbsum, Scrsum As Long

        srow = Sdv.Count

        ' Rows before datestart feed the opening balances; sorting by account, sub-account, ID and
        ' line keeps each account's rows together.
        Sdv.RowFilter = "日付 < '" & datestart & "'"
        Sdv.Sort = "科目ID,補助科目ID,仕訳ID,仕訳明細NO"
        srow = Sdv.Count

        Try

            ' The first opening ID comes from SgetID with kurikosiflg as the flag; SgetID queries
            ' the shared Sconn, so it must be open here. Later opening rows number on from it
            ' through SgetIDadd.
            Sid = SgetID((datestart), kurikosiflg)
            '総勘定元帳が存在する場合
            If srow > 0 Then
                idx = 0
                ' Skips leading rows with an empty account ID. idx ends one past the row taken, so
                ' the For loop below resumes after it; if every row is empty, the last one's
                ' values open the first group.
                Do
                    Skmo = Trim(Sdv(idx)("科目ID").ToString())
                    Skind = Trim(Sdv(idx)("補助科目ID").ToString())
                    Skbn = Trim(Sdv(idx)("科目区分").ToString())
                    Smei = Trim(Sdv(idx)("科目名").ToString())
                    Sdb = CInt(Sdv(idx)("借方金額").ToString())
                    Scr = CInt(Sdv(idx)("貸方金額").ToString())
                    idx += 1
                Loop Until Len(Skmo) > 0 Or idx >= srow


                SRw = Sdt.NewRow
                SRw("仕訳ID") = Sid
                SRw("仕訳明細NO") = 0
                SRw("日付") = datestart
                SRw("科目ID") = Skmo
                SRw("補助科目ID") = Skind
                SRw("科目区分") = Skbn
                SRw("科目名") = Smei
                SRw("借方金額") = Sdb
                SRw("貸方金額") = Scr
                SRw("備考") = "繰越"
                Sdbsum = 0
                Scrsum = 0

                For idx = idx To srow - 1
                    Skmo = Trim(Sdv(idx)("科目ID").ToString())
                    Skind = Trim(Sdv(idx)("補助科目ID").ToString())
                    Skbn = Trim(Sdv(idx)("科目区分").ToString())
                    Smei = Trim(Sdv(idx)("科目名").ToString())
                    Sdb = Sdv(idx)("借方金額")
                    Scr = Sdv(idx)("貸方金額")

                    ' Rows with no account ID are left out of the opening balances.
                    If Len(Skmo) > 0 Then
                        ' Rows of the open account add to its totals; a new account first closes
                        ' the open one.
                        If SRw("科目ID") = Skmo And SRw("補助科目ID") = Skind Then
                            SRw("借方金額") += Sdb
                            SRw("貸方金額") += Scr
                        Else
                            Select Case SRw("科目区分")
                                Case "A"
                                    SRw("借方金額") = SRw("借方金額") - SRw("貸方金額")
                                    SRw("貸方金額") = 0
                                    Sdt.Rows().Add(SRw)
                                Case "L"
                                    SRw("貸方金額") = SRw("貸方金額") - SRw("借方金額")
                                    SRw("借方金額") = 0
                                    Sdt.Rows().Add(SRw)
                                Case "C"
                                    SRw("貸方金額") = SRw("貸方金額") - SRw("借方金額")
                                    SRw("借方金額") = 0
                                    Sdt.Rows().Add(SRw)
                                Case "E"
                                    Sdbsum = Sdbsum + (SRw("借方金額") - SRw("貸方金額"))
                                Case "I"
                                    Scrsum = Scrsum + (SRw("貸方金額") - SRw("借方金額"))
                            End Select
                            SRw = Sdt.NewRow
                            Sid = SgetIDadd(Sid)
                            SRw("仕訳ID") = Sid
                            SRw("仕訳明細NO") = 0
                            SRw("日付") = datestart
                            SRw("科目ID") = Skmo
                            SRw("補助科目ID") = Skind
                            SRw("科目区分") = Skbn
                            SRw("科目名") = Smei
                            SRw("借方金額") = Sdb
                            SRw("貸方金額") = Scr
                            SRw("備考") = "繰越"
                        End If
                    End If
                Next

                ' The last account is closed here, since the loop only closes an account when the
                ' next one starts.
                Select Case SRw("科目区分")
                    Case "A"
                        SRw("借方金額") = SRw("借方金額") - SRw("貸方金額")
                        SRw("貸方金額") = 0
                        Sdt.Rows().Add(SRw)
                    Case "L"
                        SRw("貸方金額") = SRw("貸方金額") - SRw("借方金額")
                        SRw("借方金額") = 0
                        Sdt.Rows().Add(SRw)
                    Case "C"
                        SRw("貸方金額") = SRw("貸方金額") - SRw("借方金額")
                        SRw("借方金額") = 0
                        Sdt.Rows().Add(SRw)
                    Case "E"
                        Sdbsum = Sdbsum + (SRw("借方金額") - SRw("貸方金額"))
                    Case "I"
                        Scrsum = Scrsum + (SRw("貸方金額") - SRw("借方金額"))
                End Select

                ' With the example sums, 1000 - 300 = 700 goes on the credit side of the 350 row;
                ' when the expense sum is larger the difference goes on its debit side, and equal
                ' sums add no row. Its ID is one past the last one used.
                If Scrsum - Sdbsum > 0 Then
                    SRw = Sdt.NewRow
                    SRw("仕訳ID") = SgetIDadd(Sid)
                    SRw("仕訳明細NO") = 0
                    SRw("日付") = datestart
                    SRw("科目ID") = "350"
                    SRw("補助科目ID") = "00"
                    SRw("科目区分") = "C"
                    SRw("科目名") = "前期繰越損益"
                    SRw("借方金額") = 0
                    SRw("貸方金額") = Scrsum - Sdbsum
                    SRw("備考") = "繰越"
                    Sdt.Rows().Add(SRw)
                ElseIf Sdbsum - Scrsum > 0 Then
                    SRw = Sdt.NewRow
                    SRw("仕訳ID") = SgetIDadd(Sid)
                    SRw("仕訳明細NO") = 0
                    SRw("日付") = datestart
                    SRw("科目ID") = "350"
                    SRw("補助科目ID") = "00"
                    SRw("科目区分") = "C"
                    SRw("科目名") = "前期繰越損益"
                    SRw("借方金額") = Sdbsum - Scrsum
                    SRw("貸方金額") = 0
                    SRw("備考") = "繰越"
                    Sdt.Rows().Add(SRw)
                End If
            End If
            Sdv.Dispose() : Sdv = Nothing

            '総勘定元帳のテーブルを新しいデータセットから取得
            Sdv = New DataView(Sdsgroup.Tables("pre総勘定元帳"))

            ' The period runs from datestart inclusive to nextdatestart exclusive, with the same
            ' sort as the opening rows.
            Sdv.RowFilter = "日付 >= '" & datestart & "' AND 日付 < '" & nextdatestart & "'"
            Sdv.Sort = "科目ID,補助科目ID,仕訳ID,仕訳明細NO"
            srow = Sdv.Count
            If srow > 0 Then
                idx = 0
                Sid = Trim(Sdv(idx)("仕訳ID").ToString())
                ' 仕訳明細NO is held as Short; ledger line numbers are 0 for opening rows and 1 to 6
                ' for lines from the views.
                Dim Sno As Short = CInt(Sdv(idx)("仕訳明細NO").ToString())
                Dim Sdate As Date = CDate(Sdv(idx)("日付").ToString())
                Skmo = Trim(Sdv(idx)("科目ID").ToString())
                Skind = Trim(Sdv(idx)("補助科目ID").ToString())
                Skbn = Trim(Sdv(idx)("科目区分").ToString())
                Smei = Trim(Sdv(idx)("科目名").ToString())
                Sdb = CInt(Sdv(idx)("借方金額").ToString())
                Scr = CInt(Sdv(idx)("貸方金額").ToString())
                Dim Smemo As String = Trim(Sdv(idx)("備考").ToString())
                ' If the first period row has an empty ID the method returns -1, and the opening
                ' rows built above are discarded with the table.
                If Len(Sid) > 0 Then
                    SRw = Sdt.NewRow
                    SRw("仕訳ID") = Sid
                    SRw("仕訳明細NO") = Sno
                    SRw("日付") = Sdate
                    SRw("科目ID") = Skmo
                    SRw("補助科目ID") = Skind
                    SRw("科目区分") = Skbn
                    SRw("科目名") = Smei
                    SRw("借方金額") = Sdb
                    SRw("貸方金額") = Scr
                    SRw("備考") = Smemo

                    ' The held row is added only when the next row with an ID is read, and that
                    ' row takes its place; rows with an empty ID are skipped. The last held row is
                    ' added after the loop.
                    For idx = 1 To srow - 1
                        Sid = Trim(Sdv(idx)("仕訳ID").ToString())
                        Sno = CInt(Sdv(idx)("仕訳明細NO").ToString())
                        Sdate = CDate(Sdv(idx)("日付").ToString())
                        Skmo = Trim(Sdv(idx)("科目ID").ToString())
                        Skind = Trim(Sdv(idx)("補助科目ID").ToString())
                        Skbn = Trim(Sdv(idx)("科目区分").ToString())
                        Smei = Trim(Sdv(idx)("科目名").ToString())
                        Sdb = CInt(Sdv(idx)("借方金額").ToString())
                        Scr = CInt(Sdv(idx)("貸方金額").ToString())
                        Smemo = Trim(Sdv(idx)("備考").ToString())
                        If Len(Sid) > 0 Then
                            Sdt.Rows().Add(SRw)
                            SRw = Sdt.NewRow
                            SRw("仕訳ID") = Sid
                            SRw("仕訳明細NO") = Sno
                            SRw("日付") = Sdate
                            SRw("科目ID") = Skmo
                            SRw("補助科目ID") = Skind
                            SRw("科目区分") = Skbn
                            SRw("科目名") = Smei
                            SRw("借方金額") = Sdb
                            SRw("貸方金額") = Scr
                            SRw("備考") = Smemo
                        End If
                    Next
                    Sdt.Rows().Add(SRw)

                    '既存のテーブルを削除して新しいのを追加
                    If (sdsprint.Tables.Contains("総勘定元帳")) Then
                        sdsprint.Tables.Remove("総勘定元帳")
                    End If
                    sdsprint.Tables.Add(Sdt)

                    Sdt.Dispose()
                    Return (0)
                Else
                    Sdt.Dispose()
                    Return (-1)
                End If
            Else
                ' No rows in the period: the opening rows built above are not stored either.
                Sdt.Dispose()
                Return (-1)
            End If

        Catch ex As Exception
            Sdt.Dispose()
            Return (-1)
        Finally
        End Try
    End Function

    Public Function SactSeisan() As Integer
        Dim srow As Long
        Dim idx As Integer
        Dim Sid As String
        Dim Sks As String 'Cstr(決算区分)
        Dim Skbn As String '科目区分（A,L,E,...)
        Dim Smei As String
        Dim Skind As String
        Dim Sd0, Sc0, Sd1, Sc1, Sd2, Sc2, Sd3, Sc3 As Long
        Dim Sd4, Sc4 As Long
        Dim Sdbsum, Scrsum, Spdb, Spcr, Saeas, Saecp As Long

        Dim Sdt As New Dataset清算表.清算表DataTable
        Dim SRw As DataRow = Sdt.NewRow '新しい行
        Dim Sdt1 As New Dataset損益計算書.損益計算書DataTable
        Dim SRw1 As DataRow = Sdt.NewRow '新しい行
        Dim Sdt2 As New Dataset貸借対照表.貸借対照表DataTable
        Dim SRw2 As DataRow = Sdt.NewRow '新しい行

        Dim Sdv As New System.Data.DataView(sdsprint.Tables("総勘定元帳"))

        Sdv.Sort = "科目ID,補助科目ID"
        srow = Sdv.Count
        Try
            If srow > 0 Then

                idx = 0
                ' The ledger's opening rows carry kurikosiflg in that position, so they count as
                ' trial entries unless kurikosiflg equals kessanflg.
                Sks = Mid(Trim(Sdv(idx)("仕訳ID").ToString()), 11, 1) '仕訳ID（決算区分）
                Sid = Trim(Sdv(idx)("科目ID").ToString())
                Skind = Trim(Sdv(idx)("補助科目ID").ToString())
                Skbn = Trim(Sdv(idx)("科目区分").ToString())
                Smei = Trim(Sdv(idx)("科目名").ToString())
                If Sks = kessanflg Then
                    Sd0 = 0 : Sc0 = 0
                    Sd1 = CInt(Sdv(idx)("借方金額").ToString())
                    Sc1 = CInt(Sdv(idx)("貸方金額").ToString())
                Else
                    Sd0 = CInt(Sdv(idx)("借方金額").ToString())
                    Sc0 = CInt(Sdv(idx)("貸方金額").ToString())
                    Sd1 = 0 : Sc1 = 0
                End If
                Sd2 = 0 : Sc2 = 0 : Sd3 = 0 : Sc3 = 0 : Sd4 = 0 : Sc4 = 0 : Spdb = 0 : Spcr = 0 : Sdbsum = 0 : Scrsum = 0 : Saeas = 0 : Saecp = 0

                '科目があれば
                If Len(Trim(Sid)) > 0 Then
                    SRw = Sdt.NewRow
                    SRw("決算区分") = Sks
                    SRw("科目ID") = Sid
                    SRw("補助科目ID") = Skind
                    SRw("科目区分") = Skbn
                    SRw("科目名") = Smei
                    SRw("試算借方金額") = Sd0
                    SRw("試算貸方金額") = Sc0
                    SRw("決算借方金額") = Sd1
                    SRw("決算貸方金額") = Sc1
                    SRw("損益借方金額") = Sd2
                    SRw("損益貸方金額") = Sc2
                    SRw("貸借借方金額") = Sd3
                    SRw("貸借貸方金額") = Sc3

                    For idx = 1 To srow - 1

                        '            決算区分（各1,2,3)を確定する
                        Sks = Mid(Trim(Sdv(idx)("仕訳ID").ToString()), 11, 1) '仕訳ID（決算区分）
                        Sid = Trim(Sdv(idx)("科目ID").ToString())
                        Skind = Trim(Sdv(idx)("補助科目ID").ToString())
                        Skbn = Trim(Sdv(idx)("科目区分").ToString())
                        Smei = Trim(Sdv(idx)("科目名").ToString())
                        If Sks = kessanflg Then
                            Sd0 = 0 : Sc0 = 0
                            Sd1 = CInt(Sdv(idx)("借方金額").ToString())
                            Sc1 = CInt(Sdv(idx)("貸方金額").ToString())
                        Else
                            Sd0 = CInt(Sdv(idx)("借方金額").ToString())
                            Sc0 = CInt(Sdv(idx)("貸方金額").ToString())
                            Sd1 = 0 : Sc1 = 0
                        End If
                        Sd2 = 0 : Sc2 = 0 : Sd3 = 0 : Sc3 = 0
                        If Len(Sid) > 0 Then
                            ' Same pair: sum the trial and closing columns. The row keeps the 決算区分
                            ' of its first entry.
                            If Sid = SRw("科目ID") And Skind = SRw("補助科目ID") Then
                                '                            科目ID（key1)がおなじならば、加算更新する
                                SRw("試算借方金額") = CInt(SRw("試算借方金額").ToString()) + Sd0
                                SRw("試算貸方金額") = CInt(SRw("試算貸方金額").ToString()) + Sc0
                                SRw("決算借方金額") = CInt(SRw("決算借方金額").ToString()) + Sd1
                                SRw("決算貸方金額") = CInt(SRw("決算貸方金額").ToString()) + Sc1

                            Else
                                ' Closing an account. Example for A: trial debits 1000 and credits
                                ' 400 give 試算借方金額 600; a closing debit of 50 then gives 貸借借方金額
                                ' 650, which also becomes a 資産 row of 貸借対照表.
                                Select Case SRw("科目区分")
                                    Case "A"
                                        SRw("試算借方金額") = SRw.Item("試算借方金額") - SRw.Item("試算貸方金額")
                                        SRw("試算貸方金額") = 0
                                        SRw("損益借方金額") = 0
                                        SRw("損益貸方金額") = 0
                                        SRw("貸借借方金額") = SRw.Item("試算借方金額") + SRw.Item("決算借方金額") - SRw.Item("決算貸方金額")
                                        SRw("貸借貸方金額") = 0
                                        ' Zero results stay on the worksheet but are not copied to
                                        ' the statement.
                                        If SRw.Item("貸借借方金額") = 0 And SRw.Item("貸借貸方金額") = 0 Then
                                        Else
                                            SRw2 = Sdt2.NewRow
                                            SRw2("科目ID") = SRw("科目ID")
                                            SRw2("補助科目ID") = SRw("補助科目ID")
                                            Select Case SRw("科目区分")
                                                Case "A"
                                                    SRw2("科目区分名") = "資産"
                                                Case "C"
                                                    SRw2("科目区分名") = "資本"
                                                Case "L"
                                                    SRw2("科目区分名") = "負債"
                                                Case "E"
                                                    SRw2("科目区分名") = "経費"
                                                Case "I"
                                                    SRw2("科目区分名") = "収入"
                                            End Select
                                            SRw2("科目名") = SRw("科目名")
                                            SRw2("借方金額") = SRw("貸借借方金額")
                                            SRw2("貸方金額") = SRw("貸借貸方金額")
                                            Sdt2.Rows().Add(SRw2)
                                        End If
                                    ' L and C net on the credit side: 貸借貸方金額 is the net trial
                                    ' credit plus closing credits minus closing debits, copied as
                                    ' 負債 or 資本.
                                    Case "L"
                                        SRw("試算貸方金額") = SRw("試算貸方金額") - SRw("試算借方金額")
                                        SRw("試算借方金額") = 0
                                        SRw("損益借方金額") = 0
                                        SRw("損益貸方金額") = 0
                                        SRw("貸借借方金額") = 0
                                        SRw("貸借貸方金額") = SRw.Item("試算貸方金額") + SRw.Item("決算貸方金額") - SRw.Item("決算借方金額")
                                        If SRw.Item("貸借借方金額") = 0 And SRw.Item("貸借貸方金額") = 0 Then
                                        Else
                                            SRw2 = Sdt2.NewRow
                                            SRw2("科目ID") = SRw("科目ID")
                                            SRw2("補助科目ID") = SRw("補助科目ID")
                                            Select Case SRw("科目区分")
                                                Case "A"
                                                    SRw2("科目区分名") = "資産"
                                                Case "C"
                                                    SRw2("科目区分名") = "資本"
                                                Case "L"
                                                    SRw2("科目区分名") = "負債"
                                                Case "E"
                                                    SRw2("科目区分名") = "経費"
                                                Case "I"
                                                    SRw2("科目区分名") = "収入"
                                            End Select
                                            SRw2("科目名") = SRw("科目名")
                                            SRw2("借方金額") = SRw("貸借借方金額")
                                            SRw2("貸方金額") = SRw("貸借貸方金額")
                                            Sdt2.Rows().Add(SRw2)
                                        End If

                                    Case "C"
                                        SRw("試算貸方金額") = SRw("試算貸方金額") - SRw("試算借方金額")
                                        SRw("試算借方金額") = 0
                                        SRw("損益借方金額") = 0
                                        SRw("損益貸方金額") = 0
                                        SRw("貸借借方金額") = 0
                                        SRw("貸借貸方金額") = SRw.Item("試算貸方金額") + SRw.Item("決算貸方金額") - SRw.Item("決算借方金額")
                                        If SRw.Item("貸借借方金額") = 0 And SRw.Item("貸借貸方金額") = 0 Then
                                        Else
                                            SRw2 = Sdt2.NewRow
                                            SRw2("科目ID") = SRw("科目ID")
                                            SRw2("補助科目ID") = SRw("補助科目ID")
                                            Select Case SRw("科目区分")
                                                Case "A"
                                                    SRw2("科目区分名") = "資産"
                                                Case "C"
                                                    SRw2("科目区分名") = "資本"
                                                Case "L"
                                                    SRw2("科目区分名") = "負債"
                                                Case "E"
                                                    SRw2("科目区分名") = "経費"
                                                Case "I"
                                                    SRw2("科目区分名") = "収入"
                                            End Select
                                            SRw2("科目名") = SRw("科目名")
                                            SRw2("借方金額") = SRw("貸借借方金額")
                                            SRw2("貸方金額") = SRw("貸借貸方金額")
                                            Sdt2.Rows().Add(SRw2)
                                        End If

                                    Case "E"
                                        SRw("試算借方金額") = SRw("試算借方金額") - SRw("試算貸方金額")
                                        SRw("試算貸方金額") = 0
                                        SRw("損益借方金額") = SRw.Item("試算借方金額") + SRw.Item("決算借方金額") - SRw.Item("決算貸方金額")
                                        SRw("損益貸方金額") = 0
                                        SRw("貸借借方金額") = 0
                                        SRw("貸借貸方金額") = 0
                                        If SRw.Item("損益借方金額") = 0 And SRw.Item("損益貸方金額") = 0 Then
                                        Else
                                            SRw1 = Sdt1.NewRow
                                            SRw1("科目ID") = SRw("科目ID")
                                            SRw1("補助科目ID") = SRw("補助科目ID")
                                            Select Case SRw("科目区分")
                                                Case "A"
                                                    SRw1("科目区分名") = "資産"
                                                Case "C"
                                                    SRw1("科目区分名") = "資本"
                                                Case "L"
                                                    SRw1("科目区分名") = "負債"
                                                Case "E"
                                                    SRw1("科目区分名") = "経費"
                                                Case "I"
                                                    SRw1("科目区分名") = "収入"
                                            End Select
                                            SRw1("科目名") = SRw("科目名")
                                            SRw1("借方金額") = SRw("損益借方金額")
                                            SRw1("貸方金額") = SRw("損益貸方金額")
                                            Sdt1.Rows().Add(SRw1)
                                        End If

                                    Case "I"
                                        SRw("試算貸方金額") = SRw("試算貸方金額") - SRw("試算借方金額")
                                        SRw("試算借方金額") = 0
                                        SRw("損益借方金額") = 0
                                        SRw("損益貸方金額") = SRw.Item("試算貸方金額") + SRw.Item("決算貸方金額") - SRw.Item("決算借方金額")
                                        SRw("貸借借方金額") = 0
                                        SRw("貸借貸方金額") = 0
                                        If SRw.Item("損益借方金額") = 0 And SRw.Item("損益貸方金額") = 0 Then
                                        Else
                                            SRw1 = Sdt1.NewRow
                                            SRw1("科目ID") = SRw("科目ID")
                                            SRw1("補助科目ID") = SRw("補助科目ID")
                                            Select Case SRw("科目区分")
                                                Case "A"
                                                    SRw1("科目区分名") = "資産"
                                                Case "C"
                                                    SRw1("科目区分名") = "資本"
                                                Case "L"
                                                    SRw1("科目区分名") = "負債"
                                                Case "E"
                                                    SRw1("科目区分名") = "経費"
                                                Case "I"
                                                    SRw1("科目区分名") = "収入"
                                            End Select
                                            SRw1("科目名") = SRw("科目名")
                                            SRw1("借方金額") = SRw("損益借方金額")
                                            SRw1("貸方金額") = SRw("損益貸方金額")
                                            Sdt1.Rows().Add(SRw1)
                                        End If
                                End Select

                                Sd4 = Sd4 + SRw("試算借方金額")
                                Sc4 = Sc4 + SRw("試算貸方金額")
                                Spdb = Spdb + SRw("決算借方金額")
                                Spcr = Spcr + SRw("決算貸方金額")
                                Sdbsum = Sdbsum + SRw("損益借方金額")
                                Scrsum = Scrsum + SRw("損益貸方金額")
                                Saeas = Saeas + SRw("貸借借方金額")
                                Saecp = Saecp + SRw("貸借貸方金額")

                                ' The closed account is added, and a new group starts from the
                                ' current row.
                                Sdt.Rows().Add(SRw)

                                SRw = Sdt.NewRow
                                SRw("決算区分") = Sks
                                SRw("科目ID") = Sid
                                SRw("補助科目ID") = Skind
                                SRw("科目区分") = Skbn
                                SRw("科目名") = Smei
                                SRw("試算借方金額") = Sd0
                                SRw("試算貸方金額") = Sc0
                                SRw("決算借方金額") = Sd1
                                SRw("決算貸方金額") = Sc1
                                SRw("損益借方金額") = Sd2
                                SRw("損益貸方金額") = Sc2
                                SRw("貸借借方金額") = Sd3
                                SRw("貸借貸方金額") = Sc3
                            End If
                        End If
                    Next

                    ' The last group is closed here, since the loop only closes a group when the
                    ' next one begins.
                    Select Case SRw("科目区分")
                        Case "A"
                            SRw("試算借方金額") = SRw("試算借方金額") - SRw("試算貸方金額")
                            SRw("試算貸方金額") = 0
                            SRw("損益借方金額") = 0
                            SRw("損益貸方金額") = 0
                            SRw("貸借借方金額") = SRw("試算借方金額") + SRw("決算借方金額") - SRw("決算貸方金額")
                            SRw("貸借貸方金額") = 0
                            If SRw("貸借借方金額") = 0 And SRw("貸借貸方金額") = 0 Then
                            Else
                                SRw2 = Sdt2.NewRow
                                SRw2("科目ID") = SRw("科目ID")
                                SRw2("補助科目ID") = SRw("補助科目ID")
                                Select Case SRw("科目区分")
                                    Case "A"
                                        SRw2("科目区分名") = "資産"
                                    Case "C"
                                        SRw2("科目区分名") = "資本"
                                    Case "L"
                                        SRw2("科目区分名") = "負債"
                                    Case "E"
                                        SRw2("科目区分名") = "経費"
                                    Case "I"
                                        SRw2("科目区分名") = "収入"
                                End Select
                                SRw2("科目名") = SRw("科目名")
                                SRw2("借方金額") = SRw("貸借借方金額")
                                SRw2("貸方金額") = SRw("貸借貸方金額")
                                Sdt2.Rows().Add(SRw2)
                            End If
                        Case "L"
                            SRw("試算貸方金額") = SRw("試算貸方金額") - SRw("試算借方金額")
                            SRw("試算借方金額") = 0
                            SRw("損益借方金額") = 0
                            SRw("損益貸方金額") = 0
                            SRw("貸借借方金額") = 0
                            SRw("貸借貸方金額") = SRw("試算貸方金額") + SRw("決算貸方金額") - SRw("決算借方金額")
                            If SRw("貸借借方金額") = 0 And SRw("貸借貸方金額") = 0 Then
                            Else
                                SRw2 = Sdt2.NewRow
                                SRw2("科目ID") = SRw("科目ID")
                                SRw2("補助科目ID") = SRw("補助科目ID")
                                Select Case SRw("科目区分")
                                    Case "A"
                                        SRw2("科目区分名") = "資産"
                                    Case "C"
                                        SRw2("科目区分名") = "資本"
                                    Case "L"
                                        SRw2("科目区分名") = "負債"
                                    Case "E"
                                        SRw2("科目区分名") = "経費"
                                    Case "I"
                                        SRw2("科目区分名") = "収入"
                                End Select
                                SRw2("科目名") = SRw("科目名")
                                SRw2("借方金額") = SRw("貸借借方金額")
                                SRw2("貸方金額") = SRw("貸借貸方金額")
                                Sdt2.Rows().Add(SRw2)
                            End If

                        Case "C"
                            SRw("試算貸方金額") = SRw("試算貸方金額") - SRw("試算借方金額")
                            SRw("試算借方金額") = 0
                            SRw("損益借方金額") = 0
                            SRw("損益貸方金額") = 0
                            SRw("貸借借方金額") = 0
                            SRw("貸借貸方金額") = SRw("試算貸方金額") + SRw("決算貸方金額") - SRw("決算借方金額")
                            If SRw("貸借借方金額") = 0 And SRw("貸借貸方金額") = 0 Then
                            Else
                                SRw2 = Sdt2.NewRow
                                SRw2("科目ID") = SRw("科目ID")
                                SRw2("補助科目ID") = SRw("補助科目ID")
                                Select Case SRw("科目区分")
                                    Case "A"
                                        SRw2("科目区分名") = "資産"
                                    Case "C"
                                        SRw2("科目区分名") = "資本"
                                    Case "L"
                                        SRw2("科目区分名") = "負債"
                                    Case "E"
                                        SRw2("科目区分名") = "経費"
                                    Case "I"
                                        SRw2("科目区分名") = "収入"
                                End Select
                                SRw2("科目名") = SRw("科目名")
                                SRw2("借方金額") = SRw("貸借借方金額")
                                SRw2("貸方金額") = SRw("貸借貸方金額")
                                Sdt2.Rows().Add(SRw2)
                            End If

                        Case "E"
                            SRw("試算借方金額") = SRw("試算借方金額") - SRw("試算貸方金額")
                            SRw("試算貸方金額") = 0
                            SRw("損益借方金額") = SRw("試算借方金額") + SRw("決算借方金額") - SRw("決算貸方金額")
                            SRw("損益貸方金額") = 0
                            SRw("貸借借方金額") = 0
                            SRw("貸借貸方金額") = 0
                            If SRw("損益借方金額") = 0 And SRw("損益貸方金額") = 0 Then
                            Else
                                SRw1 = Sdt1.NewRow
                                SRw1("科目ID") = SRw("科目ID")
                                SRw1("補助科目ID") = SRw("補助科目ID")
                                Select Case SRw("科目区分")
                                    Case "A"
                                        SRw1("科目区分名") = "資産"
                                    Case "C"
                                        SRw1("科目区分名") = "資本"
                                    Case "L"
                                        SRw1("科目区分名") = "負債"
                                    Case "E"
                                        SRw1("科目区分名") = "経費"
                                    Case "I"
                                        SRw1("科目区分名") = "収入"
                                End Select
                                SRw1("科目名") = SRw("科目名")
                                SRw1("借方金額") = SRw("損益借方金額")
                                SRw1("貸方金額") = SRw("損益貸方金額")
                                Sdt1.Rows().Add(SRw1)
                            End If

                        Case "I"
                            SRw("試算貸方金額") = SRw("試算貸方金額") - SRw("試算借方金額")
                            SRw("試算借方金額") = 0
                            SRw("損益借方金額") = 0
                            SRw("損益貸方金額") = SRw("試算貸方金額") + SRw("決算貸方金額") - SRw("決算借方金額")
                            SRw("貸借借方金額") = 0
                            SRw("貸借貸方金額") = 0

                            If SRw("損益借方金額") = 0 And SRw("損益貸方金額") = 0 Then
                            Else
                                SRw1 = Sdt1.NewRow
                                SRw1("科目ID") = SRw("科目ID")
                                SRw1("補助科目ID") = SRw("補助科目ID")
                                Select Case SRw("科目区分")
                                    Case "A"
                                        SRw1("科目区分名") = "資産"
                                    Case "C"
                                        SRw1("科目区分名") = "資本"
                                    Case "L"
                                        SRw1("科目区分名") = "負債"
                                    Case "E"
                                        SRw1("科目区分名") = "経費"
                                    Case "I"
                                        SRw1("科目区分名") = "収入"
                                End Select
                                SRw1("科目名") = SRw("科目名")
                                SRw1("借方金額") = SRw("損益借方金額")
                                SRw1("貸方金額") = SRw("損益貸方金額")
                                Sdt1.Rows().Add(SRw1)
                            End If
                    End Select
                    Sd4 = Sd4 + SRw("試算借方金額")
                    Sc4 = Sc4 + SRw("試算貸方金額")
                    Spdb = Spdb + SRw("決算借方金額")
                    Spcr = Spcr + SRw("決算貸方金額")
                    Sdbsum = Sdbsum + SRw("損益借方金額")
                    Scrsum = Scrsum + SRw("損益貸方金額")
                    Saeas = Saeas + SRw("貸借借方金額")
                    Saecp = Saecp + SRw("貸借貸方金額")
                    Sdt.Rows().Add(SRw)

                    SRw = Sdt.NewRow

                    If Sdbsum <= Scrsum Then
                        SRw("決算区分") = kessanflg
                        SRw("科目ID") = "910"
                        SRw("補助科目ID") = "31"
                        SRw("科目区分") = "P"
                        SRw("科目名") = "当期純（利益）"
                        SRw("試算借方金額") = 0
                        SRw("試算貸方金額") = 0
                        SRw("決算借方金額") = 0
                        SRw("決算貸方金額") = 0
                        SRw("損益借方金額") = Scrsum - Sdbsum
                        SRw("損益貸方金額") = 0
                        SRw("貸借借方金額") = 0
                        SRw("貸借貸方金額") = Scrsum - Sdbsum
                    Else
                        SRw("決算区分") = kessanflg
                        SRw("科目ID") = "910"
                        SRw("補助科目ID") = "32"
                        SRw("科目区分") = "P"
                        SRw("科目名") = "当期純（損失）"
                        SRw("試算借方金額") = 0
                        SRw("試算貸方金額") = 0
                        SRw("決算借方金額") = 0
                        SRw("決算貸方金額") = 0
                        SRw("損益借方金額") = 0
                        SRw("損益貸方金額") = Sdbsum - Scrsum
                        SRw("貸借借方金額") = Sdbsum - Scrsum
                        SRw("貸借貸方金額") = 0
                    End If
                    ' Category P has no name in the mapping below, so 科目区分名 stays unset for this
                    ' row. Equal sums give zeros, so the row then stays only on the worksheet.
                    If SRw.Item("損益借方金額") = 0 And SRw.Item("損益貸方金額") = 0 Then
                    Else
                        SRw1 = Sdt1.NewRow
                        SRw1("科目ID") = SRw("科目ID")
                        SRw1("補助科目ID") = SRw("補助科目ID")
                        Select Case SRw("科目区分")
                            Case "A"
                                SRw1("科目区分名") = "資産"
                            Case "C"
                                SRw1("科目区分名") = "資本"
                            Case "L"
                                SRw1("科目区分名") = "負債"
                            Case "E"
                                SRw1("科目区分名") = "経費"
                            Case "I"
                                SRw1("科目区分名") = "収入"
                        End Select
                        SRw1("科目名") = SRw("科目名")
                        SRw1("借方金額") = SRw("損益借方金額")
                        SRw1("貸方金額") = SRw("損益貸方金額")
                        Sdt1.Rows().Add(SRw1)
                    End If

                    If SRw.Item("貸借借方金額") = 0 And SRw.Item("貸借貸方金額") = 0 Then
                    Else
                        SRw2 = Sdt2.NewRow
                        SRw2("科目ID") = SRw("科目ID")
                        SRw2("補助科目ID") = SRw("補助科目ID")
                        Select Case SRw("科目区分")
                            Case "A"
                                SRw2("科目区分名") = "資産"
                            Case "C"
                                SRw2("科目区分名") = "資本"
                            Case "L"
                                SRw2("科目区分名") = "負債"
                            Case "E"
                                SRw2("科目区分名") = "経費"
                            Case "I"
                                SRw2("科目区分名") = "収入"
                        End Select
                        SRw2("科目名") = SRw("科目名")
                        SRw2("借方金額") = SRw("貸借借方金額")
                        SRw2("貸方金額") = SRw("貸借貸方金額")
                        Sdt2.Rows().Add(SRw2)
                    End If

                    Sdbsum = Sdbsum + SRw("損益借方金額")
                    Scrsum = Scrsum + SRw("損益貸方金額")
                    Saeas = Saeas + SRw("貸借借方金額")
                    Saecp = Saecp + SRw("貸借貸方金額")
                    Sdt.Rows().Add(SRw)

                    '既存のテーブルを削除して新しいのを追加
                    If (sdsprintK.Tables.Contains("清算表")) Then
                        sdsprintK.Tables.Remove("清算表")
                    End If
                    sdsprintK.Tables.Add(Sdt)

                    If (sdsprintS.Tables.Contains("損益計算書")) Then
                        sdsprintS.Tables.Remove("損益計算書")
                    End If
                    sdsprintS.Tables.Add(Sdt1)

                    If (sdsprintT.Tables.Contains("貸借対照表")) Then
                        sdsprintT.Tables.Remove("貸借対照表")
                    End If
                    sdsprintT.Tables.Add(Sdt2)

                    ' Return inside the Try still runs the Finally, which disposes Sdt and Sdv on
                    ' every exit.
                    Return (0)

                Else
                    Return (-1)
                End If

            Else
                '総勘定元帳のデータが存在しない
                Return (-1)
            End If
        Catch ex As Exception
            Sdt.Dispose()
            Sdv.Dispose()
            Return (-1)
        Finally
            Sdt.Dispose()
            Sdv.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Names the span between two dates. DateDiff with DateInterval.Month counts month boundaries
    ''' crossed and ignores days: a start in month 4 and an end in month 3 of the next year gives
    ''' 11, "年度別"; an end in month 4 of the next year gives 12, "年度越", or "全期間" when kaisyaNO is
    ''' empty; under 11 gives "月別".
    ''' </summary>
    Public Function getterm(ByVal argdatestart As Date, ByVal argdateend As Date) As String
        Dim Stext As String
        If DateDiff(DateInterval.Month, argdatestart, argdateend) >= 11 Then
            If DateDiff(DateInterval.Month, argdatestart, argdateend) >= 12 Then
                If kaisyaNO = "" Then
                    Stext = "全期間"
                Else
                    Stext = "年度越"
                End If
            Else
                Stext = "年度別"
            End If
        Else
            Stext = "月別"
        End If
        Return (Stext)
    End Function

    ''' <summary>
    ''' Saves the connection settings and wID to XML\siwake.xml under CDir with XmlSerializer;
    ''' FileMode.Create replaces an existing file. Returns 0, or -1 on any error, such as a missing
    ''' XML folder.
    ''' </summary>
    Public Function writini仕訳() As Integer
        Dim wtext As New ClassDBinfo

        wtext.iDataSourceString = wDataSourceString
        wtext.iInitialCatalogString = wInitialCatalogString
        wtext.iUserIDString = wUserIDString
        wtext.iPasswordString = wPasswordString
        wtext.iID = wID
        Try
            Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ClassDBinfo))
            Dim streamWriter As System.IO.FileStream = New System.IO.FileStream(CDir + "XML\siwake.xml", IO.FileMode.Create)
            serializer.Serialize(streamWriter, wtext)
            streamWriter.Close()

            Return (0)
        Catch ex As Exception
            Return (-1)
        End Try
    End Function

    ''' <summary>
    ''' Loads the settings written by writini仕訳 into the shared values and builds wConnectionString
    ''' in the same format as SetSconn. On any error, such as a missing or unreadable file, it falls
    ''' back to server (local), database siwake, user sa, an empty password and an empty wID and
    ''' returns -1, so wConnectionString is set on both paths.
    ''' </summary>
    Public Function readini仕訳() As Integer

        Try
            Dim serializerR As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ClassDBinfo))
            ' FileMode.Open throws when the file does not exist, which sends control to the
            ' defaults below.
            Dim streamReader As System.IO.FileStream = New System.IO.FileStream(CDir + "XML\siwake.xml", IO.FileMode.Open)
            Dim wkpers As ClassDBinfo = CType(serializerR.Deserialize(streamReader), ClassDBinfo)
            wDataSourceString = wkpers.iDataSourceString
            wInitialCatalogString = wkpers.iInitialCatalogString
            wPasswordString = wkpers.iPasswordString
            wUserIDString = wkpers.iUserIDString
            wConnectionString = "server=" & wDataSourceString & ";database=" & wInitialCatalogString & ";uid=" & wUserIDString & ";pwd=" & wPasswordString '接続文字列作成
            wID = wkpers.iID

            streamReader.Close()
            Return (0)
        Catch ex As Exception
            wDataSourceString = "(local)"
            wInitialCatalogString = "siwake"
            wPasswordString = ""
            wUserIDString = "sa"
            wConnectionString = "server=" & wDataSourceString & ";database=" & wInitialCatalogString & ";uid=" & wUserIDString & ";pwd=" & wPasswordString '接続文字列作成
            wID = ""
            Return (-1)
        End Try
    End Function

End Module
End Namespace
