Imports System.IO
Imports System.Data.SqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared set-up: a fresh program folder with the seed XML files, the test database on the SQL
''' Server stand-in, and a timer that answers the program's modal dialogs.
''' </summary>
Public Module TestSupport
    ' SIWAKE_TESTDB lets two test runs on one machine keep apart.
    Public ReadOnly TestDB As String = If(Environment.GetEnvironmentVariable("SIWAKE_TESTDB"), "siwaketest")

    ''' <summary>
    ''' Makes a new program folder (CDir) holding XML\ with the seed files beside the exe.
    ''' </summary>
    Public Sub NewProgramFolder()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "siwake-" & Guid.NewGuid().ToString("N"))
        Dim seed As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "XML")
        Directory.CreateDirectory(Path.Combine(dir, "XML"))
        For Each f As String In Directory.GetFiles(seed, "*.xml")
            If Path.GetFileName(f) <> "siwake.xml" Then File.Copy(f, Path.Combine(dir, "XML", Path.GetFileName(f)))
        Next
        Environment.CurrentDirectory = dir
        CDir = dir & "\"
    End Sub

    ''' <summary>
    ''' Points the program at the test database, as readini仕訳 would, after dropping it.
    ''' </summary>
    Public Sub UseNewDatabase()
        Using conn As New SqlConnection("server=(local);uid=sa;pwd=")
            conn.Open()
            Using cmd As New SqlCommand("DROP DATABASE IF EXISTS " & TestDB, conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        SqlConnection.ClearAllPools()
        wDataSourceString = "(local)" : wInitialCatalogString = TestDB : wUserIDString = "sa" : wPasswordString = ""
        wConnectionString = "server=(local);database=" & TestDB & ";uid=sa;pwd="
        kaisyaNO = "" : samplesw = True : wID = ""
        jdskamoku.Clear() : jdskaisya.Clear()
    End Sub

    ''' <summary>
    ''' A fresh folder and database with 勘定科目表 built from kamoku.xml and loaded into jdskamoku.
    ''' </summary>
    Public Sub NewBooks()
        NewProgramFolder()
        UseNewDatabase()
        defineDB(wDataSourceString, wInitialCatalogString, wUserIDString, wPasswordString)
        Using New Dialogs
            Kinittable()
        End Using
        KAopen()
    End Sub

    Public Function Scalar(ByVal sql As String) As Object
        Using conn As New SqlConnection(wConnectionString)
            conn.Open()
            Using cmd As New SqlCommand(sql, conn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function
End Module

''' <summary>
''' While it lives, a UI timer answers the modal dialogs that a handler opens: a message box or an
''' input box is answered OK (an input box answers empty), and its text is kept in Texts. Other forms
''' are handed to the given answer, if any.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly timer As New Timer With {.Interval = 100}
    Private ReadOnly answer As Func(Of Form, Boolean)
    Private ReadOnly skip As New List(Of Form)

    Public Sub New(Optional ByVal answer As Func(Of Form, Boolean) = Nothing)
        Me.answer = answer
        For Each f As Form In Application.OpenForms
            skip.Add(f)
        Next
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If skip.Contains(f) OrElse Not f.Visible Then Continue For
            If f.GetType().Assembly Is GetType(Form).Assembly OrElse f.GetType().Assembly Is GetType(Interaction).Assembly Then
                Dim fields = f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                Texts.Add(String.Join(" ", fields.Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))).Trim())
                f.DialogResult = DialogResult.OK
            ElseIf answer IsNot Nothing AndAlso answer(f) Then
                skip.Add(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub
End Class
