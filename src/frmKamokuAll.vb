' Loads the whole account-code table into a dataset when the form opens, writes edits back through
' the adapter when the update button is pressed, and then rebuilds the in-memory table from the
' edited rows. The rebuild trims fields and keeps one row per adjacent run of equal account and
' sub-account IDs. A failure in either step is shown in a message box and leaves the form open.
Imports System.Data.SqlClient

Namespace siwake
Public Class Form勘定科目表

    Private Sub Form勘定科目表_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '****表全体を読み込む
        SqlDataAdapter1.Fill(DataSetKamoku1)


    End Sub

    ''' <summary>
    ''' Update and delete match every original column, so a row changed in the database since
    ''' loading affects nothing and Update throws, skipping the rebuild and the close; the error
    ''' is shown.
    ''' </summary>
    Private Sub Button更新_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button更新.Click

        ' Saving runs before the rebuild, so the database gets the rows as edited. The form closes
        ' only if both steps succeed.
        Try

            '変更した内容をデータベースへ保存
            SqlDataAdapter1.Update(DataSetKamoku1)

            '科目テーブルの更新
            KTactupdate()

            Me.Close()

        Catch exp As Exception
            MsgBox(exp.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Closes without calling Update, so changes in DataSetKamoku1 are not written to the database.
    ''' </summary>
    Private Sub Button戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button戻る.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the view's rows into a new table of the same type and then replaces the dataset's
    ''' table with it. While copying, it trims text and cuts 科目ID to 3 characters, 補助科目ID to 2 and
    ''' 科目区分 to 1.
    ''' </summary>
    Private Sub KTactupdate()

        '科目テーブルの内容をレコード別に読み込み
        Dim i As Integer
        Dim dtKT As New DataSetKamoku.勘定科目表DataTable
        Dim drKT As DataRow
        drKT = dtKT.NewRow

        '*********************************
        Dim dvKT As New DataView(DataSetKamoku1.勘定科目表)

        '初期化
        Try

            Dim KJID As String
            Dim HJID As String
            Dim KMKBN As String
            Dim KMnameJ As String
            Dim KMnameE As String
            Dim RECID As String
            Dim KMru As String
            Dim kaunt As Integer
            i = 0
            kaunt = dvKT.Count
            If kaunt > i Then
                KJID = Microsoft.VisualBasic.Left(Trim(dvKT(i)("科目ID").ToString), 3)
                HJID = Microsoft.VisualBasic.Left(Trim(dvKT(i)("補助科目ID").ToString), 2)
                KMKBN = Microsoft.VisualBasic.Left(Trim(dvKT(i)("科目区分").ToString), 1)
                KMnameJ = Trim(dvKT(i)("科目名").ToString)
                KMnameE = Trim(dvKT(i)("科目名English").ToString)

                ' RecordID goes through CInt, so "0012" becomes "12". An empty or non-numeric
                ' value throws and reaches the catch below.
                RECID = CStr(CInt(dvKT(i)("RecordID").ToString))

                KMru = Trim(dvKT(i)("科目内容").ToString)

                i = i + 1
                drKT = dtKT.NewRow
                'レコードの保存
                drKT.Item("科目ID") = KJID
                drKT.Item("補助科目ID") = HJID
                drKT.Item("科目区分") = KMKBN
                drKT.Item("科目名") = KMnameJ
                drKT.Item("科目名English") = KMnameE
                drKT.Item("RecordID") = RECID
                drKT.Item("科目内容") = KMru

                For i = i To kaunt - 1

                    KJID = Microsoft.VisualBasic.Left(Trim(dvKT(i)("科目ID").ToString), 3)
                    HJID = Microsoft.VisualBasic.Left(Trim(dvKT(i)("補助科目ID").ToString), 2)
                    KMKBN = Microsoft.VisualBasic.Left(Trim(dvKT(i)("科目区分").ToString), 1)
                    KMnameJ = Trim(dvKT(i)("科目名").ToString)
                    KMnameE = Trim(dvKT(i)("科目名English").ToString)

                    RECID = CStr(CInt(dvKT(i)("RecordID").ToString))
                    KMru = Trim(dvKT(i)("科目内容").ToString)


                    ' Only adjacent rows merge, and the kept row holds the first row's other
                    ' fields. For example, (101,01),(101,01),(102,00) gives two rows, while
                    ' (101,01),(102,00),(101,01) keeps all three.
                    If drKT.Item("科目ID") = KJID And drKT.Item("補助科目ID") = HJID Then
                    Else
                        dtKT.Rows.Add(drKT)

                        'レコードの保存
                        drKT = dtKT.NewRow
                        drKT.Item("科目ID") = KJID
                        drKT.Item("補助科目ID") = HJID
                        drKT.Item("科目区分") = KMKBN
                        drKT.Item("科目名") = KMnameJ
                        drKT.Item("科目名English") = KMnameE
                        drKT.Item("RecordID") = RECID
                        drKT.Item("科目内容") = KMru

                    End If

                Next

            End If


            ' Adds the last pending row. With an empty view, this is the unfilled row created
            ' before the loop.
            dtKT.Rows.Add(drKT)

            ' The old table is removed by name first, so the new table can be added in its place.
            If DataSetKamoku1.Tables.Contains("勘定科目表") = True Then
                DataSetKamoku1.Tables.Remove("勘定科目表")
            End If
            DataSetKamoku1.Tables.Add(dtKT)

            dtKT.Dispose()
            dvKT.Dispose()

        Catch exp As Exception
            ' Rethrows, so Button更新_Click shows the message and skips Close.
            dtKT.Dispose()
            dvKT.Dispose()
            Throw

        Finally

        End Try

    End Sub

End Class
End Namespace
