' Plain stand-in for the report library: no renderer is available here, so a report only keeps
' the data table it is handed, and the viewer shows that table in a grid.
Imports System
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

''' <summary>
''' Shows the table the report was given with SetDataSource in a read-only grid. Any ReportSource
''' that is not a report (Nothing, "") shows nothing. The grid follows later SetDataSource calls,
''' since some forms set ReportSource first and the data after.
''' </summary>
Public Class CrystalReportViewer
    Inherits UserControl

    Private ReadOnly _grid As New DataGridView()
    Private _reportSource As Object
    Private _report As ReportDocument

    Public Sub New()
        _grid.Dock = DockStyle.Fill
        _grid.ReadOnly = True
        _grid.AllowUserToAddRows = False
        _grid.AllowUserToDeleteRows = False
        _grid.Visible = False
        Me.Controls.Add(_grid)
    End Sub

    ''' <summary>Set by the designer files; there is only the one view.</summary>
    Public Property ActiveViewIndex() As Integer = -1

    Public Property ReportSource() As Object
        Get
            Return _reportSource
        End Get
        Set(ByVal value As Object)
            If _report IsNot Nothing Then RemoveHandler _report.DataSourceChanged, AddressOf ShowData
            _reportSource = value
            _report = TryCast(value, ReportDocument)
            If _report IsNot Nothing Then AddHandler _report.DataSourceChanged, AddressOf ShowData
            ShowData(Me, EventArgs.Empty)
        End Set
    End Property

    Private Sub ShowData(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As System.Data.DataTable = Nothing
        If _report IsNot Nothing Then table = _report.Data
        _grid.DataSource = table
        _grid.Visible = table IsNot Nothing
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _report IsNot Nothing Then
            RemoveHandler _report.DataSourceChanged, AddressOf ShowData
            _report = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class

End Namespace
