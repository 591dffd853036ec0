' Builds and queries the account table and looks up display names by code. Kinittable creates
' 勘定科目表 in SQL Server and loads its rows from an XML file. KAopen reads the rows whose RecordID is
' '0' into jdskamoku, which Function科目名 then searches for an account name. The remaining three
' functions look up a staff, work or department name in a DataSet table named by a base name
' followed by the company number. They return an empty string when the code is empty, no row
' matches or anything throws.
Namespace siwake
    Module Module仕訳表

        ''' <summary>
        ''' Creates 勘定科目表 and fills it from XML, returning 0 on success and -1 on failure. The
        ''' CREATE runs through Fill, and SQL Server rejects it when the table already exists, so a
        ''' second call ends in the first Catch and loads nothing.
        ''' </summary>
        Public Function Kinittable() As Integer

            Dim datin As String
            Dim kdpt As SqlClient.SqlDataAdapter
            Dim imin As Integer
            Dim imax As Long
            Dim scom As SqlClient.SqlCommand

            ' The key pairs 科目ID with 補助科目ID, so one account may have several sub-accounts, but
            ' each pair may appear only once; a duplicate pair in the XML makes its INSERT fail.
            datin = "CREATE TABLE 勘定科目表(科目ID char(3),補助科目ID char(2),科目区分 char(1),科目名 char(50)," & _
                    "科目名English char(50),RecordID char(1),科目内容 char(200),CONSTRAINT PKEY PRIMARY KEY(科目ID,補助科目ID))"

            Kconn = New SqlClient.SqlConnection
            Kconn.ConnectionString = wConnectionString
            ' Open is outside any Try, so a failing connection throws to the caller instead of
            ' returning -1.
            Kconn.Open()

            kdpt = New SqlClient.SqlDataAdapter(datin, Kconn)

            kdpt.SelectCommand = New SqlClient.SqlCommand
            kdpt.SelectCommand.Connection = Kconn
            kdpt.SelectCommand.CommandType = CommandType.Text
            kdpt.SelectCommand.CommandText = datin

            wDataSet = New DataSet
            Try
                wDataSet.Clear()
                kdpt.Fill(wDataSet)

            Catch ex As Exception
                kdpt.Dispose()
                kdpt = Nothing
                Kconn.Close()
                Kconn = Nothing
                System.Diagnostics.Debug.WriteLine(">PG-E Test Connection OK NG:" & ex.Message)
                Kinittable = -1
                Exit Function

            Finally
                ' 終了処理
            End Try

            kdpt.Dispose()
            kdpt = Nothing

            ' scom starts with the CREATE text, but its CommandText is replaced with the INSERT
            ' before each execution.
            scom = New SqlClient.SqlCommand(datin, Kconn)
            scom.CommandType = CommandType.Text

            wDataSet.Clear()
            ' The XML must hold a table named 勘定科目表 with all seven columns. A missing file or
            ' table ends the load with -1, as a failing row does.
            Try
                wDataSet.ReadXml(CDir & kamokuini)
                imax = wDataSet.Tables("勘定科目表").Rows.Count
                For imin = 0 To imax - 1
                    datin = "INSERT INTO 勘定科目表(科目ID,補助科目ID,科目区分,科目名,科目名English,RecordID,科目内容) VALUES(" & _
                            "@p1,@p2,@p3,@p4,@p5,@p6,@p7)"
                    scom.CommandText = datin
                    ' Clearing the parameters on each row means every INSERT carries only this
                    ' row's seven values.
                    scom.Parameters.Clear()
                    ' ToString turns a DBNull cell into an empty string, so missing values are
                    ' stored as blanks.
                    scom.Parameters.AddWithValue("@p1", wDataSet.Tables("勘定科目表").Rows(imin).Item("科目ID").ToString)
                    scom.Parameters.AddWithValue("@p2", wDataSet.Tables("勘定科目表").Rows(imin).Item("補助科目ID").ToString)
                    scom.Parameters.AddWithValue("@p3", wDataSet.Tables("勘定科目表").Rows(imin).Item("科目区分").ToString)
                    scom.Parameters.AddWithValue("@p4", wDataSet.Tables("勘定科目表").Rows(imin).Item("科目名").ToString)
                    scom.Parameters.AddWithValue("@p5", wDataSet.Tables("勘定科目表").Rows(imin).Item("科目名English").ToString)
                    ' Unlike ToString, CStr throws on DBNull, so a row without RecordID ends the
                    ' load with -1. Rows already inserted stay in the table, because no
                    ' transaction wraps the loop.
                    scom.Parameters.AddWithValue("@p6", CStr(wDataSet.Tables("勘定科目表").Rows(imin).Item("RecordID")))
                    scom.Parameters.AddWithValue("@p7", wDataSet.Tables("勘定科目表").Rows(imin).Item("科目内容").ToString)
                    scom.ExecuteNonQuery()
                Next

            Catch ex As Exception
                scom.Dispose()
                Kconn.Close()
                Kconn = Nothing
                System.Diagnostics.Debug.WriteLine(">PG-E Test Connection OK NG:" & ex.Message)
                Kinittable = -1
                Exit Function

            Finally
                ' 終了処理
            End Try

            scom.Dispose()
            scom = Nothing
            Kconn.Close()
            Kconn = Nothing
            MsgBox(CDir & "XML\kamoku.xmlの読み込みを行い、勘定科目表を作成しました")
            Kinittable = 0
            Exit Function

        End Function
        ''' <summary>
        ''' Searches jdskamoku, which KAopen fills, row by row, trimming both IDs on each side, so a
        ''' 科目ID of '101 ' matches a stored '101'. The first match wins, and no match or a missing
        ''' table gives an empty string.
        ''' </summary>
        Public Function Function科目名(ByRef par科目ID As String, ByRef par補助科目ID As String) As String

            Dim imin As Integer
            Dim imax As Long

            Try
                imax = jdskamoku.Tables("勘定科目表").Rows.Count
                For imin = 0 To imax - 1
                    If Trim(jdskamoku.Tables("勘定科目表").Rows(imin).Item("科目ID").ToString) = Trim(par科目ID) And _
                       Trim(jdskamoku.Tables("勘定科目表").Rows(imin).Item("補助科目ID").ToString) = Trim(par補助科目ID) Then
                        ' 科目名 is char(50), so Trim strips the padding the column adds.
                        Function科目名 = Trim(jdskamoku.Tables("勘定科目表").Rows(imin).Item("科目名").ToString)
                        Exit Function
                    End If
                Next
                Function科目名 = ""

            Catch ex As Exception
                Function科目名 = ""

            Finally
                ' 終了処理
            End Try

        End Function

        ''' <summary>
        ''' Declares its own Kconn, separate from the module-level one that Kinittable uses, and
        ''' closes it in Finally. Open is outside the Try, so a connection failure throws instead of
        ''' returning -1.
        ''' </summary>
        Public Function KAopen() As Integer

            Dim datin As String
            Dim Kconn As New SqlClient.SqlConnection
            Kconn.ConnectionString = wConnectionString
            Kconn.Open()

            Dim kdpt As New SqlClient.SqlDataAdapter
            kdpt.SelectCommand = New SqlClient.SqlCommand
            kdpt.SelectCommand.CommandType = CommandType.Text
            kdpt.SelectCommand.Connection = Kconn

            ' Only rows with RecordID '0' are loaded, so Function科目名 cannot find accounts with any
            ' other RecordID.
            datin = "SELECT * FROM 勘定科目表 WHERE RecordID = '0'"

            Try
                kdpt.SelectCommand.CommandText = datin
                ' Fill adds rows to the 勘定科目表 table of jdskamoku without clearing it first.
                kdpt.Fill(jdskamoku, "勘定科目表")
            Catch ex As Exception
                KAopen = -1
                Exit Function
            Finally
                kdpt.Dispose()
                kdpt = Nothing
                Kconn.Close()
                Kconn = Nothing
            End Try

            KAopen = 0
            Exit Function

        End Function

        ''' <summary>
        ''' Looks up the 社員表 table for the company, for example 社員表05 when parkaisyaNO is 05, and
        ''' returns the 氏名 of the row whose ID equals the code.
        ''' </summary>
        Public Function Function社員名(ByRef parcode As String, ByRef parkaisyaNO As String, ByRef pards As DataSet) As String

            If Len(parcode) = 0 Then
                Function社員名 = ""
                Exit Function
            End If
            Dim icode As Integer
            Dim flg1 As Short
            Dim imin As Short

            Try
                ' Assigning to an Integer converts the code, so '12' becomes 12, while a
                ' non-numeric code throws and the function returns an empty string.
                icode = parcode
                flg1 = -1
                ' The loop does not stop at a match, so if two rows share an ID, the later row's
                ' 氏名 is returned.
                For imin = 0 To pards.Tables("社員表" & parkaisyaNO).Rows.Count - 1
                    If icode = pards.Tables("社員表" & parkaisyaNO).Rows(imin).Item("ID") Then
                        flg1 = imin
                    End If
                Next
                If flg1 >= 0 Then
                    Function社員名 = pards.Tables("社員表" & parkaisyaNO).Rows(flg1).Item("氏名")
                Else
                    Function社員名 = ""
                End If

            Catch ex As Exception
                Function社員名 = ""

            Finally
                ' 終了処理
            End Try

        End Function
        ''' <summary>
        ''' Compares the code with 業務ID as text, without trimming, and, as in Function社員名, keeps the
        ''' last matching row.
        ''' </summary>
        Public Function Function業務名(ByRef parcode As String, ByRef parkaisyaNO As String, ByRef pards As Dataset業務表) As String

            If Len(parcode) = 0 Then
                Function業務名 = ""
                Exit Function
            End If
            Dim flg1 As Short
            Dim imin As Short

            Try
                flg1 = -1
                For imin = 0 To pards.Tables("業務表" & parkaisyaNO).Rows.Count - 1
                    If parcode = pards.Tables("業務表" & parkaisyaNO).Rows(imin).Item("業務ID") Then
                        flg1 = imin
                    End If
                Next
                If flg1 >= 0 Then
                    Function業務名 = pards.Tables("業務表" & parkaisyaNO).Rows(flg1).Item("業務名")
                Else
                    Function業務名 = ""
                End If

            Catch ex As Exception
                Function業務名 = ""

            Finally
                ' 終了処理
            End Try

        End Function
        ''' <summary>
        ''' Performs the same lookup against 所属表 plus the company number, matching 所属ID and
        ''' returning 所属名, with the last matching row winning.
        ''' </summary>
        Public Function Function所属名(ByRef parcode As String, ByRef parkaisyaNO As String, ByRef pards As Dataset所属表) As String

            If Len(parcode) = 0 Then
                Function所属名 = ""
                Exit Function
            End If
            Dim flg1 As Short
            Dim imin As Short

            Try
                flg1 = -1
                For imin = 0 To pards.Tables("所属表" & parkaisyaNO).Rows.Count - 1
                    If parcode = pards.Tables("所属表" & parkaisyaNO).Rows(imin).Item("所属ID") Then
                        flg1 = imin
                    End If
                Next
                If flg1 >= 0 Then
                    Function所属名 = pards.Tables("所属表" & parkaisyaNO).Rows(flg1).Item("所属名")
                Else
                    Function所属名 = ""
                End If

            Catch ex As Exception
                Function所属名 = ""

            Finally
                ' 終了処理
            End Try

        End Function
    End Module
End Namespace
