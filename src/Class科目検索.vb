' Runs substring searches on the 勘定科目表 table over one connection held open between Kopen and
' Kclose. selcount rebuilds the SQL text and parameters on the same command and adapter each call
' and returns the DataSet holding table Kdatatable.
Imports System.Data


Namespace siwake
Public Class Class科目検索

    Private Kconn_w As New SqlClient.SqlConnection
    Private ct As Long
    Private wstr As String
    Private wstr1 As String
    Private wstr2 As String
    Private fld1 As String
    Private fld2 As String
    Private Kcmdstr_w As New SqlClient.SqlCommand(wstr, Kconn_w)
    Private Kadpt_w As New SqlClient.SqlDataAdapter(Kcmdstr_w)
    Private Kds As New DataSet

    ReadOnly Property selcount() As Object
        Get
            Kcmdstr_w.Parameters.Clear()
            ' An empty or Nothing fld2 gives a one-column search. A Nothing search text becomes
            ' "", and LIKE '%%' then matches every non-null value.
            If fld2 = "" Then
                wstr = "SELECT * FROM 勘定科目表" _
                       & " WHERE " & QuoteName(fld1) & " LIKE '%' + @wstr1 + '%'"
                Kcmdstr_w.Parameters.AddWithValue("@wstr1", If(wstr1, ""))
            Else
                wstr = "SELECT * FROM 勘定科目表" _
                       & " WHERE " & QuoteName(fld1) & " LIKE '%' + @wstr1 + '%'" _
                       & " AND " & QuoteName(fld2) & " LIKE '%' + @wstr2 + '%'"
                Kcmdstr_w.Parameters.AddWithValue("@wstr1", If(wstr1, ""))
                Kcmdstr_w.Parameters.AddWithValue("@wstr2", If(wstr2, ""))
            End If
            ' Kdatatable is emptied first, so the count below is this search's alone.
            Kcmdstr_w.CommandText = wstr
            If Kds.Tables.Contains("Kdatatable") Then Kds.Tables("Kdatatable").Clear()
            Kadpt_w.Fill(Kds, "Kdatatable")
            ct = Kds.Tables("Kdatatable").Rows.Count
            ' The count is shown in a message box before the DataSet is returned.
            MsgBox("検索結果は" & ct & "件です")
            Return Kds
        End Get
    End Property

    ReadOnly Property Kopen() As Integer
        Get
            Try
                Kconn_w.Open()

                Return (0)
            Catch ex As Exception
                Return (-1)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The assigned value only overwrites ct; the connection closes whatever the value is.
    ''' </summary>
    WriteOnly Property Kclose()
        Set(ByVal Value)
            ct = Value
            Kconn_w.Close()
        End Set
    End Property

    ''' <summary>
    ''' Brackets a column name and doubles any ], so a]b becomes [a]]b] and Nothing gives [].
    ''' </summary>
    Private Shared Function QuoteName(ByVal name As String) As String
        Return "[" & If(name, "").Replace("]", "]]") & "]"
    End Function
End Class
End Namespace
