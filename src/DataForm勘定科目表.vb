' Loads the 勘定科目表 table through a SqlDataAdapter, shows it in a grid, and writes edits back to the
' database. New builds the adapter and its command builder before filling jdskamoku and binding
' the grid. Grid edits are copied into the table by the TextChanged handler and again by KAupdate,
' which then calls the adapter's Update. Cancel discards pending edits instead.
Option Explicit On

Imports System
Imports System.Data.SqlClient

Namespace siwake
Public Class DataForm勘定科目表

    ''' <summary>
    ''' Only its SELECT is set by hand; KAcmdbld supplies the commands that Update uses to write
    ''' changes.
    ''' </summary>
    Private KAadpt As SqlDataAdapter
    Private KAcmdbld As SqlCommandBuilder

    Private Sub btnCancelAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelAll.Click
        ' Restores every row to its state at the last Fill or AcceptChanges, so closing the form
        ' leaves no pending edits.
        jdskamoku.Tables("勘定科目表").RejectChanges()
        Call Me.Close()
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        grd勘定科目表.DataSource = jdskamoku.Tables("勘定科目表")
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' KAupdate returns 0 on success and -1 on any exception, which it shows, so the form stays
        ' open with its edits when saving fails.
        If KAupdate() = 0 Then
            Me.Close()
        End If
    End Sub

    Function KAupdate() As Integer
        Dim i As Integer
        Dim j As Integer
        Dim RowCell As Integer
        Dim ColumnCell As Integer
        Try

            RowCell = grd勘定科目表.CurrentCell.RowNumber
            ColumnCell = grd勘定科目表.CurrentCell.ColumnNumber
            ' Copies the rectangle from cell (0,0) to the current cell; a current cell at row 2,
            ' column 1 copies 3 × 2 = 6 values.
            For i = 0 To RowCell
                For j = 0 To ColumnCell
                    jdskamoku.Tables("勘定科目表").Rows(i).Item(j) = grd勘定科目表.Item(i, j)
                Next j
            Next i

            'データベースを更新する。
            KAadpt.Update(jdskamoku, "勘定科目表")
            grd勘定科目表.DataSource = jdskamoku.Tables("勘定科目表")

            Return (0)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return (-1)
        Finally
        End Try

    End Function

    Private Sub grd勘定科目表_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd勘定科目表.TextChanged
        Dim i As Integer
        Dim j As Integer

        i = grd勘定科目表.CurrentCell.RowNumber
        j = grd勘定科目表.CurrentCell.ColumnNumber

        ' Uses the grid's row and column numbers as the table's row and item indexes.
        jdskamoku.Tables("勘定科目表").Rows(i).Item(j) = grd勘定科目表.Item(i, j)
    End Sub

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        '勘定科目表の編集
        Dim sqlstr As String
        sqlstr = "SELECT * FROM 勘定科目表"
        KAadpt = New SqlDataAdapter
        KAadpt.SelectCommand = New SqlCommand
        With KAadpt.SelectCommand
            .Connection = Kconn
            .CommandText = sqlstr
        End With

        KAcmdbld = New SqlCommandBuilder

        With KAcmdbld
            ' Attaching the adapter lets the builder generate insert, update and delete commands
            ' from the SELECT.
            .DataAdapter = KAadpt
        End With

        ' Fill opens Kconn itself if it is closed and closes it again afterward.
        KAadpt.Fill(jdskamoku)
        grd勘定科目表.DataSource = jdskamoku.Tables("勘定科目表")

    End Sub
End Class
End Namespace
