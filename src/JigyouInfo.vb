' Prepares the SQL Server tables for business records and for each company's staff, work and
' department lists, returning 0 on success and -1 on failure. JinitDB opens the shared Jconn,
' reads 事業情報 into jdskaisya, and creates that table when the read fails. The per-company routines
' build a table name by appending the company number to a base name. When that table cannot be
' opened, they copy the base table if the number is non-empty and the base table opens, falling
' back to creating an empty table. Otherwise they create the table and load its rows from an XML
' file under CDir. Each routine closes its connection on every exit after a successful open.
Namespace siwake
    Module Module事業情報

        ''' <summary>
        ''' Opens the module-level Jconn with wConnectionString. Only a SqlException becomes -1; any
        ''' other exception from Open reaches the caller.
        ''' </summary>
        Public Function JconnOpen() As Short
            Try
                Jconn.ConnectionString = wConnectionString
                Jconn.Open()

            Catch ex As SqlClient.SqlException
                JconnOpen = -1
                Exit Function
            End Try
            JconnOpen = 0
        End Function
        Public Sub JconnClose()

            Jconn.Close()

        End Sub
        ''' <summary>
        ''' Reads every 事業情報 row into the 事業情報 table of jdskaisya, with the newest 記入年月日 first, and
        ''' returns -1 if the query throws.
        ''' </summary>
        Public Function Jadptopen() As Short

            Dim datin As String

            Jadpt = New SqlClient.SqlDataAdapter

            Jadpt.SelectCommand = New SqlClient.SqlCommand
            Jadpt.SelectCommand.CommandType = CommandType.Text
            Jadpt.SelectCommand.Connection = Jconn
            datin = "SELECT * FROM 事業情報 ORDER BY 記入年月日 DESC"
            Try
                Jadpt.SelectCommand.CommandText = datin
                ' Clear empties all tables of jdskaisya first, so repeated calls do not pile rows
                ' on earlier ones, and a failed read leaves the DataSet empty.
                jdskaisya.Clear()
                Jadpt.Fill(jdskaisya, "事業情報")
            Catch ex As Exception
                Jadptopen = -1
                Exit Function
            Finally
                ' Finally also runs after Exit Function in the Catch, so Jadpt is disposed
                ' whichever way the method returns.
                Jadpt.Dispose()
            End Try

            Jadptopen = 0
        End Function

        ''' <summary>
        ''' Creates 事業情報 by running the CREATE TABLE text through Fill, which executes the statement
        ''' even though it returns no rows. A return of -1 means the statement threw.
        ''' </summary>
        Public Function Jadptcreate() As Short

            Dim datin As String

            Jadpt = New SqlClient.SqlDataAdapter

            Jadpt.SelectCommand = New SqlClient.SqlCommand
            Jadpt.SelectCommand.CommandType = CommandType.Text
            Jadpt.SelectCommand.Connection = Jconn
            ' NO is an identity starting at 100 with step 1, so the first inserted row gets NO 100
            ' and the next gets 101.
            datin = "CREATE TABLE 事業情報(NO decimal PRIMARY KEY identity(100, 1), 会社名 varchar(50) NOT NULL," & _
                    "会社フリガナ varchar(50),郵便番号 varchar(50),都道府県 varchar(50),市区郡 varchar(50)," & _
                    "町村番地 varchar(50),建物 varchar(50),電話 varchar(50),FAX varchar(50),連絡先電話 varchar(50),MAIL varchar(50),HP varchar(50)," & _
                    "創業年度 int,創立年月日 datetime,決算月 int,資本金 bigint,代表者名 varchar(50),代表者フリガナ varchar(50),営業分野 varchar(200),備考 varchar(50)," & _
                    "記入年月日 datetime,RecordID char(1))"
            Try
                Jadpt.SelectCommand.CommandText = datin
                jdskaisya.Clear()
                Jadpt.Fill(jdskaisya, "事業情報")
            Catch ex As Exception
                Jadptcreate = -1
                Exit Function
            Finally
                Jadpt.Dispose()
            End Try

            Jadptcreate = 0
        End Function
        ''' <summary>
        ''' If Jconn fails to open, the method returns -1 at once with nothing to close. Any failure
        ''' of the read leads to exactly one creation attempt, and -1 is returned only when that
        ''' attempt fails too.
        ''' </summary>
        Public Function JinitDB() As Integer

            Dim rret As Short = JconnOpen()
            If rret <> 0 Then
                JinitDB = -1
                Exit Function
            End If

            rret = Jadptopen()
            If rret <> 0 Then
                rret = Jadptcreate()
                If rret <> 0 Then
                    JconnClose()
                    JinitDB = -1
                    Exit Function
                End If
            End If
            JconnClose()

            Return 0

        End Function
        ''' <summary>
        ''' Follows the same open, copy-or-create pattern as the class-based routines below, but
        ''' uses the Sadpt routines. Sadptopen is called first with the company number and then with
        ''' an empty string; the empty string is the case the inline comments call 00.
        ''' </summary>
        Public Function JinitDBS(ByVal argkaisyaNO As String, ByVal argds As DataSet, ByVal argadpt As SqlClient.SqlDataAdapter) As Integer

            Dim rret As Short = SconnOpen()
            If rret <> 0 Then
                JinitDBS = -1
                Exit Function
            End If

            rret = Sadptopen(argkaisyaNO, argds, argadpt)
            If rret <> 0 Then

                ' VB And does not short-circuit, so the second Sadptopen runs even when
                ' argkaisyaNO is empty. The branch is taken only when the number is non-empty and
                ' that second open returns 0.
                If Not argkaisyaNO = "" And Sadptopen("", argds, argadpt) = 0 Then
                    ' 事業IDで open できない場合
                    ' 00 で open できた場合

                    rret = Sadptcopy(argkaisyaNO)
                    If rret <> 0 Then
                        rret = Sadptcreate(argkaisyaNO)
                        If rret <> 0 Then
                            SconnClose()
                            JinitDBS = -1
                            Exit Function
                        End If
                    End If

                Else
                    ' 00 でも open できない場合
                    rret = Sadptcreate(argkaisyaNO)         ' テーブル作成
                    If rret = 0 Then
                        ' Sadptinsert receives the path built from CDir and denpyoini, and the
                        ' method returns 0 below whatever this call returns.
                        rret = Sadptinsert(argkaisyaNO, CDir & denpyoini)       ' データ 作成
                    Else
                        SconnClose()
                        JinitDBS = -1
                        Exit Function
                    End If

                End If
            End If
            SconnClose()

            Return 0

        End Function
        ''' <summary>
        ''' Ensures the 社員表 table for a company exists, working through argcls. The table name is
        ''' 社員表 followed by argkaisyaNO, so number 05 gives 社員表05 and an empty number gives plain
        ''' 社員表. The DataSet and adapter are set on argcls again before each openadpt, copy, create
        ''' and insert call.
        ''' </summary>
        Public Function Jinitsyain(ByVal argkaisyaNO As String, ByVal argcls As Class事業, ByVal argds As DataSet, ByVal argadpt As SqlClient.SqlDataAdapter) As Integer

            Dim rret As Short = argcls.openconn
            If rret <> 0 Then
                Jinitsyain = -1
                Exit Function
            End If

            argcls.settname = "社員表" & argkaisyaNO
            argcls.setds = argds
            argcls.setadpt = argadpt
            rret = argcls.openadpt
            If rret <> 0 Then
                argcls.setwtname = "社員表"
                ' As in JinitDBS, And evaluates openwadpt even for an empty number. openwadpt is
                ' called after setwtname has set the base name 社員表.
                If Not argkaisyaNO = "" And argcls.openwadpt = 0 Then           ' 00 かどうかの確認も含む
                    ' 事業IDで open できない場合
                    ' 00 で open できた場合

                    argcls.setds = argds
                    argcls.setadpt = argadpt
                    ' A failed copy falls back to creating an empty table with an ID identity
                    ' starting at 1 and a 氏名 column. Only a failed create returns -1.
                    rret = argcls.copy
                    If rret <> 0 Then
                        argcls.tblitems = "ID decimal PRIMARY KEY identity(1, 1),氏名 varchar(50)"
                        argcls.setds = argds
                        argcls.setadpt = argadpt
                        rret = argcls.create
                        If rret <> 0 Then
                            argcls.closeconn()
                            Jinitsyain = -1
                            Exit Function
                        End If
                    End If

                Else
                    ' 00 でも open できない場合

                    argcls.tblitems = "ID decimal PRIMARY KEY identity(1, 1),氏名 varchar(50)"
                    argcls.setds = argds
                    argcls.setadpt = argadpt
                    rret = argcls.create         ' テーブル作成
                    If rret = 0 Then
                        ' テーブル作成成功

                        argcls.insertitems = "氏名"
                        ' insertitems, set just above, lists only 氏名, because ID is an identity
                        ' column whose values SQL Server assigns.
                        argcls.insertxml = CDir & syainini
                        argcls.setwtname = "社員表"
                        argcls.settname = "社員表" & argkaisyaNO
                        argcls.tblitems = "ID decimal PRIMARY KEY identity(1, 1),氏名 varchar(50)"
                        argcls.setds = argds
                        argcls.setadpt = argadpt
                        rret = argcls.insert       ' データ 作成
                        If rret <> 0 Then
                            ' エラー継続
                        End If
                    Else
                        argcls.closeconn()
                        Jinitsyain = -1
                        Exit Function
                    End If
                End If
            End If
            argcls.closeconn()

            Return 0

        End Function
        ''' <summary>
        ''' Runs the same flow as Jinitsyain for 業務表. Here 業務ID is a two-character primary key with
        ''' no identity, so the insert lists all three columns taken from the XML.
        ''' </summary>
        Public Function Jinitgyomu(ByVal argkaisyaNO As String, ByVal argcls As Class事業, ByVal argds As DataSet, ByVal argadpt As SqlClient.SqlDataAdapter) As Integer

            Dim rret As Short = argcls.openconn
            If rret <> 0 Then
                Jinitgyomu = -1
                Exit Function
            End If

            argcls.settname = "業務表" & argkaisyaNO
            argcls.setds = argds
            argcls.setadpt = argadpt
            rret = argcls.openadpt
            If rret <> 0 Then
                argcls.setwtname = "業務表"
                If Not argkaisyaNO = "" And argcls.openwadpt = 0 Then
                    ' 事業IDで open できない場合
                    ' 00 で open できた場合

                    argcls.setwtname = "業務表"
                    argcls.settname = "業務表" & argkaisyaNO
                    argcls.setds = argds
                    argcls.setadpt = argadpt
                    rret = argcls.copy
                    If rret <> 0 Then
                        ' When copying from 業務表 fails, the company table is created empty with
                        ' 業務ID as its key; only a failed create ends the method with -1.
                        argcls.tblitems = "業務ID char(2) PRIMARY KEY,業務名 varchar(50),業務内容 varchar(50)"
                        argcls.setds = argds
                        argcls.setadpt = argadpt
                        rret = argcls.create
                        If rret <> 0 Then
                            argcls.closeconn()
                            Jinitgyomu = -1
                            Exit Function
                        End If
                    End If

                Else
                    ' 00 でも open できない場合

                    argcls.tblitems = "業務ID char(2) PRIMARY KEY,業務名 varchar(50),業務内容 varchar(50)"
                    argcls.setds = argds
                    argcls.setadpt = argadpt
                    rret = argcls.create         ' テーブル作成
                    If rret = 0 Then
                        ' テーブル作成成功

                        argcls.insertitems = "業務ID,業務名,業務内容"
                        argcls.insertxml = CDir & gyomuini
                        argcls.setwtname = "業務表"
                        argcls.settname = "業務表" & argkaisyaNO
                        argcls.tblitems = "業務ID char(2) PRIMARY KEY,業務名 varchar(50),業務内容 varchar(50)"
                        argcls.setds = argds
                        argcls.setadpt = argadpt
                        rret = argcls.insert       ' データ 作成
                        If rret <> 0 Then
                            ' エラー継続
                        End If
                    Else
                        argcls.closeconn()
                        Jinitgyomu = -1
                        Exit Function
                    End If
                End If
            End If
            argcls.closeconn()

            Return 0

        End Function
        ''' <summary>
        ''' Runs the same flow again for 所属表, whose rows carry a two-character 所属ID, a name, 始動日 and
        ''' 終了日 datetime columns and a 内容 text.
        ''' </summary>
        Public Function Jinitsyozoku(ByVal argkaisyaNO As String, ByVal argcls As Class事業, ByVal argds As DataSet, ByVal argadpt As SqlClient.SqlDataAdapter) As Integer

            Dim rret As Short = argcls.openconn
            If rret <> 0 Then
                Jinitsyozoku = -1
                Exit Function
            End If

            argcls.settname = "所属表" & argkaisyaNO
            argcls.setds = argds
            argcls.setadpt = argadpt
            rret = argcls.openadpt
            If rret <> 0 Then
                argcls.setwtname = "所属表"
                If Not argkaisyaNO = "" And argcls.openwadpt = 0 Then
                    ' 事業IDで open できない場合
                    ' 00 で open できた場合

                    argcls.setwtname = "所属表"
                    argcls.settname = "所属表" & argkaisyaNO
                    argcls.setds = argds
                    argcls.setadpt = argadpt
                    rret = argcls.copy
                    If rret <> 0 Then
                        ' This fallback leaves the company's 所属表 empty; rows are loaded from XML
                        ' only on the creation branch below.
                        argcls.tblitems = "所属ID char(2) PRIMARY KEY,所属名 varchar(50),始動日 datetime,終了日 datetime,内容 varchar(50)"
                        argcls.setds = argds
                        argcls.setadpt = argadpt
                        rret = argcls.create
                        If rret <> 0 Then
                            argcls.closeconn()
                            Jinitsyozoku = -1
                            Exit Function
                        End If
                    End If

                Else
                    ' 00 でも open できない場合

                    argcls.tblitems = "所属ID char(2) PRIMARY KEY,所属名 varchar(50),始動日 datetime,終了日 datetime,内容 varchar(50)"
                    argcls.setds = argds
                    argcls.setadpt = argadpt
                    rret = argcls.create         ' テーブル作成
                    If rret = 0 Then
                        ' テーブル作成成功

                        argcls.insertitems = "所属ID,所属名,始動日,終了日,内容"
                        ' The XML path combines CDir with syozokuini, and all five columns, both
                        ' dates included, are sent to the insert.
                        argcls.insertxml = CDir & syozokuini
                        argcls.setwtname = "所属表"
                        argcls.settname = "所属表" & argkaisyaNO
                        argcls.tblitems = "所属ID char(2) PRIMARY KEY,所属名 varchar(50),始動日 datetime,終了日 datetime,内容 varchar(50)"
                        argcls.setds = argds
                        argcls.setadpt = argadpt
                        rret = argcls.insert       ' データ 作成
                        If rret <> 0 Then
                            ' エラー継続
                        End If
                    Else
                        argcls.closeconn()
                        Jinitsyozoku = -1
                        Exit Function
                    End If
                End If
            End If
            argcls.closeconn()

            Return 0

        End Function
    End Module
End Namespace
