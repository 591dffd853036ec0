' Runs ADO.NET table operations over one SqlConnection, Hconn, which openconn opens and closeconn
' closes. Callers set a table name, a DataSet and an adapter through write-only properties, then
' read properties that run SQL and return 0 on success or -1 on a caught exception. openadpt loads
' table tname into ds, the caller edits ds, and dtupdate writes the edits back through commands
' derived from adpt's SELECT. insert loads rows from an XML file into tname and reloads ds, while
' copy and create build new tables. Table and column names go into the SQL text exactly as given.
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Data.SqlClient
Imports System.Data

Namespace siwake
Public Class Class事業
    ''' <summary>
    ''' Every command here runs on this connection. Fill opens and closes it itself when it is
    ''' closed, but insert's ExecuteNonQuery needs it open, and openconn must have created it first.
    ''' </summary>
    Private Hconn As SqlConnection
    Private tname As String
    Private dsname As String
    Private items As String
    Private initems As String
    Private invals As String
    Private startclm As Integer
    Private values As String
    Private item As String
    Private initem As String
    Private key As String
    Private inkey As String
    Private cpitems As String
    Private ds As DataSet
    Private wds As DataSet
    Private dt As DataTable           'データテーブル
    Private dtrow As Integer          '行数
    Private dtcolumn As Integer       'カラム数
    Private wtname As String          '追加記帳用テーブル名
    Private cpdsname As String        '追加記帳用データセット名
    Private xmlname As String         '追加記帳用xmlファイル名
    Private wstr As String
    Private adpt As SqlDataAdapter
    Private wadpt As SqlDataAdapter
    Private Hadpt As SqlDataAdapter
    Private Hadpt1 As SqlDataAdapter
    Private Hadpt2 As SqlDataAdapter
    Private Hcmd As SqlCommand
    Private cmdbld As SqlCommandBuilder
    Private st As String

    ''' <summary>
    ''' Each call builds a new connection from wConnectionString. A -1 result means Open failed, and
    ''' Hconn then holds the unopened object.
    ''' </summary>
    ReadOnly Property openconn() As Integer
        Get
            Try
                Hconn = New SqlConnection
                Hconn.ConnectionString = wConnectionString
                Hconn.Open()
                Return (0)
            Catch ex As Exception
                Return (-1)
            End Try

        End Get
    End Property

    Sub closeconn()
        Hconn.Close()
    End Sub

    WriteOnly Property settname()
        Set(ByVal Value)
            tname = Value
        End Set
    End Property

    WriteOnly Property setwtname()
        Set(ByVal Value)
            wtname = Value
        End Set
    End Property
    WriteOnly Property tblitems()
        Set(ByVal Value)
            items = Value
        End Set
    End Property

    ''' <summary>
    ''' After this, ds refers to the caller's own DataSet, so rows filled by openadpt, insert and
    ''' copy appear in it directly.
    ''' </summary>
    WriteOnly Property setds() 'データセットの設定
        Set(ByVal Value)
            ds = New DataSet
            ds = Value
        End Set
    End Property

    WriteOnly Property setdt()
        Set(ByVal Value)
            dt = Value
        End Set
    End Property

    ''' <summary>
    ''' openadpt, create and copy only replace this adapter's SelectCommand, so it must be set
    ''' before them; insert builds its own adapter.
    ''' </summary>
    WriteOnly Property setadpt()
        Set(ByVal Value)
            adpt = New SqlDataAdapter
            adpt = Value
        End Set
    End Property
    ReadOnly Property dataview() As DataView
        Get
            Return New DataView(ds.Tables(tname))
        End Get
    End Property


    ''' <summary>
    ''' Returns a new, empty table that only carries the name tname, none of the rows loaded into
    ''' ds.
    ''' </summary>
    ReadOnly Property datatbl() As DataTable
        Get
            Return New DataTable(tname)
        End Get
    End Property


    ''' <summary>
    ''' Value picks a column of the loaded table and key keeps that column's name. ds must already
    ''' hold tname, for example after openadpt, or the setter throws, as it does for an absent
    ''' column.
    ''' </summary>
    WriteOnly Property tblkey()
        Set(ByVal Value)
            key = ds.Tables(tname).Columns.Item(Value).ToString
        End Set
    End Property

    WriteOnly Property tblinkey()
        Set(ByVal Value)
            inkey = Value
        End Set
    End Property

    WriteOnly Property tblinitem()
        Set(ByVal Value)
            initem = Value
        End Set
    End Property

    ''' <summary>
    ''' Resolves the column the same way as tblkey, but stores the name in item.
    ''' </summary>
    WriteOnly Property tblitem()
        Set(ByVal Value)
            item = ds.Tables(tname).Columns.Item(Value).ToString
        End Set
    End Property

    ''' <summary>
    ''' ds.Clear removes the rows of every table in ds, not only tname. The SELECT text stays on
    ''' adpt, which is what dtupdate builds its commands from.
    ''' </summary>
    ReadOnly Property openadpt() As Integer
        Get
            wstr = "SELECT * FROM " & tname
            adpt.SelectCommand = New SqlCommand
            adpt.SelectCommand.Connection = Hconn
            adpt.SelectCommand.CommandText = wstr
            Try
                ds.Clear()
                adpt.Fill(ds, tname)
                Return (0)
            Catch ex As Exception
                Return (-1)
            Finally
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Loads the work table wtname into the private wds, not ds. The adapter is disposed after the
    ''' fill, but the filled wds stays usable.
    ''' </summary>
    ReadOnly Property openwadpt() As Integer
        Get
            wstr = "SELECT * FROM " & wtname
            wadpt = New SqlDataAdapter
            wadpt.SelectCommand = New SqlCommand
            wadpt.SelectCommand.Connection = Hconn
            wadpt.SelectCommand.CommandText = wstr
            Try
                wds = New DataSet
                wds.Clear()
                wadpt.Fill(wds, wtname)
                Return (0)
            Catch ex As Exception
                Return (-1)
            Finally
                wadpt.Dispose()
            End Try
        End Get
    End Property

    ''' <summary>
    ''' items goes verbatim between the parentheses: with tname T and items "ID int, NAME
    ''' nvarchar(20)" the text is CREATE TABLE T(ID int, NAME nvarchar(20)). The error is caught and
    ''' ignored, so the result is 0 either way.
    ''' </summary>
    ReadOnly Property create() As Integer
        Get
            wstr = "CREATE TABLE " & tname & "(" & items & ")"
            adpt.SelectCommand = New SqlCommand
            adpt.SelectCommand.Connection = Hconn
            adpt.SelectCommand.CommandText = wstr
            Try
                adpt.Fill(ds, tname)
            Catch ex As Exception

            Finally
                adpt.SelectCommand.Dispose()
            End Try
            Return (0)
        End Get
    End Property

    WriteOnly Property setstartclm() 'ここポイント
        Set(ByVal Value)
            startclm = Value
        End Set
    End Property

    WriteOnly Property insertitems()
        Set(ByVal Value)
            initems = Value
        End Set
    End Property

    WriteOnly Property insertxml() As String
        Set(ByVal Value As String)
            'set to localfield in class
            xmlname = Value
        End Set
    End Property

    ReadOnly Property insert() As Integer
        Get
            Dim clmct As Long
            Dim clm As Integer
            Dim row As Integer
            ' This replaces the adapter from setadpt, so a later dtupdate uses the SELECT this
            ' property leaves on it.
            adpt = New SqlDataAdapter
            Try
                adpt.InsertCommand = New SqlCommand
                adpt.InsertCommand.Connection = Hconn
                adpt.InsertCommand.CommandType = CommandType.Text
                wds = New DataSet
                wds.ReadXml(xmlname)
                ' wtname must name a table in the XML; otherwise Tables returns Nothing, the next
                ' call throws and the result is -1.
                clmct = wds.Tables(wtname).Columns.Count()
                Dim rows As Long = wds.Tables(wtname).Rows.Count()
                Dim wvalues As String
                Dim winitems As String

                ' Rows run one by one with no transaction, so a failure at row 5 leaves rows 1 to
                ' 4 in tname and returns -1. An empty XML table inserts nothing and still reloads.
                For row = 0 To rows - 1
                    winitems = ""
                    wvalues = ""
                    ' The same command serves every row, so each row's parameters replace the
                    ' previous row's.
                    adpt.InsertCommand.Parameters.Clear()
                    For clm = 0 To clmct - 1

                        winitems = winitems & Trim(wds.Tables(wtname).Columns(clm).ColumnName())

                        wvalues = wvalues & "@p" & clm
                        adpt.InsertCommand.Parameters.AddWithValue("@p" & clm, Trim(wds.Tables(wtname).Rows(row).Item(clm).ToString()))


                        If clm < clmct - 1 Then
                            winitems = winitems & ","
                            wvalues = wvalues & ","

                        End If
                    Next
                    '-------------------------------------------------------
                    wstr = "INSERT INTO " & tname & " (" & winitems & ") VALUES (" & wvalues & ") "
                    '-------------------------------------------------------
                    adpt.InsertCommand.CommandText = wstr
                    ' data transaction execute
                    adpt.InsertCommand.ExecuteNonQuery()
                Next
                winitems = Nothing
                wvalues = Nothing
            Catch ex As Exception
                Return (-1)
            Finally
                adpt.InsertCommand.Dispose()
                wds.Dispose()
            End Try
            Try
                ' This is reached only when every row went in, and it reloads tname so that ds
                ' shows the new rows.
                wstr = "SELECT * FROM " & tname
                adpt.SelectCommand = New SqlCommand
                adpt.SelectCommand.Connection = Hconn
                adpt.SelectCommand.CommandType = CommandType.Text
                adpt.SelectCommand.CommandText = wstr
                ' Fill adds to rows already in ds unless the table has a primary key to merge on,
                ' so ds is cleared first, as openadpt does.
                ds.Clear()
                adpt.Fill(ds, tname)
            Catch ex As Exception
                Return (-1)

            Finally
                adpt.SelectCommand.Dispose()
                ' adpt keeps this SELECT, without the XML INSERT, so that dtupdate can build its
                ' commands from it.
                adpt.InsertCommand = Nothing
            End Try
            Return (0)
        End Get
    End Property

    ''' <summary>
    ''' Writes the same field as setwtname, the work table used by openwadpt, insert and copy.
    ''' </summary>
    WriteOnly Property setwtblname()
        Set(ByVal Value)
            wtname = Value
        End Set
    End Property

    WriteOnly Property copyitems()
        Set(ByVal Value)
            cpitems = Value
        End Set
    End Property

    ''' <summary>
    ''' SELECT INTO creates tname with wtname's columns and rows and returns -1 if tname already
    ''' exists. It yields no rows, so ds is left empty after the clear.
    ''' </summary>
    ReadOnly Property copy() As Integer
        Get
            wstr = "SELECT * INTO " & tname & " FROM " & wtname
            'copy tables fields to new table fields
            adpt.SelectCommand = New SqlCommand
            adpt.SelectCommand.Connection = Hconn

            adpt.SelectCommand.CommandText = wstr
            Try
                ds.Clear()
                adpt.Fill(ds, tname)
            Catch ex As Exception
                Return (-1)
            Finally
                adpt.SelectCommand.Dispose()
            End Try
            Return (0)
        End Get
    End Property

    WriteOnly Property setrowct()
        Set(ByVal Value)
            dtrow = Value
        End Set
    End Property

    WriteOnly Property setcolumnct()
        Set(ByVal Value)
            dtcolumn = Value
        End Set
    End Property

    ''' <summary>
    ''' SqlCommandBuilder derives INSERT, UPDATE and DELETE from adpt's current SELECT, so call this
    ''' after openadpt or insert. Updates and deletes need tname to have a primary key or unique
    ''' column.
    ''' </summary>
    ReadOnly Property dtupdate() As Integer
        Get
            Try
                cmdbld = New SqlCommandBuilder(adpt)  '登録、更新、削除するcommands自動的に作成
                adpt.Update(ds, tname)
            Catch ex As Exception
                Return (-1)
            Finally
                cmdbld.Dispose()
            End Try
            Return (0)
        End Get
    End Property

    ''' <summary>
    ''' adpt is Nothing afterwards, so openadpt, create, copy and dtupdate need setadpt again.
    ''' </summary>
    Sub closeadpt()
        adpt.Dispose()
        adpt = Nothing
    End Sub

    ReadOnly Property relations() As Integer
        Get
            wstr = tname & ",ds.tables(name).columns()," & "ds.tables(name2).columns()"
            Hadpt = New SqlDataAdapter
            Try
                Hadpt.Fill(ds, tname)
            Catch ex As Exception
                Return (-1)  '異常終了
            Finally
                Hadpt.Dispose()
            End Try
            Return (0)
        End Get
    End Property

End Class
End Namespace
