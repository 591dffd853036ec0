' SQL-DMO stand-in: SQL-DMO (a COM library) cannot be had here. These classes carry its ProgIds, so
' CreateObject("SQLDMO.…") makes them, and they have only the members defineDB uses.
' Databases.Add creates the database on the server over SqlClient.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Namespace SQLDMO

    <ProgId("SQLDMO.SQLServer")> Public Class SQLServer
        Friend ServerName As String
        Friend Login As String
        Friend Password As String
        Public ReadOnly Databases As New Databases(Me)

        Public Sub Connect(ByVal server As String, ByVal login As String, ByVal password As String)
            ServerName = server
            Me.Login = login
            Me.Password = password
        End Sub

        ''' <summary>Forgets the login that Connect kept.</summary>
        Public Sub DisConnect()
            ServerName = Nothing : Login = Nothing : Password = Nothing
        End Sub
    End Class

    Public Class Databases
        Private ReadOnly owner As SQLServer

        Friend Sub New(ByVal server As SQLServer)
            owner = server
        End Sub

        ''' <summary>
        ''' Creates the database named db.Name. The file settings are kept only as names.
        ''' </summary>
        Public Sub Add(ByVal db As Database)
            Using conn As New SqlConnection("server=" & owner.ServerName & ";uid=" & owner.Login & ";pwd=" & owner.Password)
                conn.Open()
                Using cmd As New SqlCommand("CREATE DATABASE [" & db.Name.Replace("]", "]]") & "]", conn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            ' SqlClient's pool blocks opens for a while after a failed login; the database exists
            ' now, so that memory is dropped and the caller's next open reaches it.
            SqlConnection.ClearAllPools()
        End Sub
    End Class

    <ProgId("SQLDMO.Database")> Public Class Database
        Public Name As String
        Private ReadOnly groups As New Dictionary(Of String, FileGroup)
        Public ReadOnly TransactionLog As New TransactionLog

        Public ReadOnly Property FileGroups(ByVal groupName As String) As FileGroup
            Get
                If Not groups.ContainsKey(groupName) Then groups(groupName) = New FileGroup
                Return groups(groupName)
            End Get
        End Property
    End Class

    Public Class FileGroup
        Public ReadOnly DBFiles As New List(Of DBFile)
    End Class

    Public Class TransactionLog
        Public ReadOnly LogFiles As New List(Of LogFile)
    End Class

    <ProgId("SQLDMO.DBFile")> Public Class DBFile
        Public Name As String
        Public PhysicalName As String
        Public PrimaryFile As Boolean
        Public FileGrowthType As Integer
        Public FileGrowth As Integer
    End Class

    <ProgId("SQLDMO.LogFile")> Public Class LogFile
        Public Name As String
        Public PhysicalName As String
    End Class

End Namespace
