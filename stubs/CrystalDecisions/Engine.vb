' Plain stand-in for the report library: no renderer is available here, so a report only keeps
' the data table it is handed, and the viewer shows that table in a grid.
Imports System
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data

Namespace CrystalDecisions.CrystalReports.Engine

''' <summary>
''' A report holds the table given to SetDataSource. There is no .rpt layout behind it, so it has
''' no formula fields and no sections.
''' </summary>
Public Class ReportDocument
    Inherits Component

    Private ReadOnly _dataDefinition As New DataDefinition()
    Private ReadOnly _reportDefinition As New ReportDefinition()
    Private _data As DataTable

    ''' <summary>Raised when SetDataSource is called, so a viewer already showing the report refreshes.</summary>
    Friend Event DataSourceChanged As EventHandler

    Public ReadOnly Property DataDefinition() As DataDefinition
        Get
            Return _dataDefinition
        End Get
    End Property

    Public ReadOnly Property ReportDefinition() As ReportDefinition
        Get
            Return _reportDefinition
        End Get
    End Property

    ''' <summary>
    ''' Keeps the table for the viewer. Only the one overload is given, so a late-bound call with
    ''' Nothing is not ambiguous.
    ''' </summary>
    Public Sub SetDataSource(ByVal dataTable As DataTable)
        _data = dataTable
        RaiseEvent DataSourceChanged(Me, EventArgs.Empty)
    End Sub

    Friend ReadOnly Property Data() As DataTable
        Get
            Return _data
        End Get
    End Property
End Class

''' <summary>Base of the typed report classes; they override ResourceName with their .rpt name.</summary>
Public Class ReportClass
    Inherits ReportDocument

    Private _resourceName As String = ""

    Public Overridable Property ResourceName() As String
        Get
            Return _resourceName
        End Get
        Set(ByVal value As String)
            _resourceName = value
        End Set
    End Property
End Class

Public Class DataDefinition
    Private ReadOnly _formulaFields As New FormulaFieldDefinitions()

    Friend Sub New()
    End Sub

    ''' <summary>Always empty: formulas would come from the .rpt, and there is none.</summary>
    Public ReadOnly Property FormulaFields() As FormulaFieldDefinitions
        Get
            Return _formulaFields
        End Get
    End Property
End Class

Public Class FormulaFieldDefinitions
    Inherits ReadOnlyCollection(Of FormulaFieldDefinition)

    Friend Sub New()
        MyBase.New(New List(Of FormulaFieldDefinition))
    End Sub
End Class

Public Class FormulaFieldDefinition
    Private ReadOnly _name As String

    Friend Sub New(ByVal name As String)
        _name = name
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return _name
        End Get
    End Property

    ''' <summary>The formula text. Stored only; nothing evaluates it.</summary>
    Public Property Text() As String = ""
End Class

Public Class ReportDefinition
    Private ReadOnly _sections As New Sections()

    Friend Sub New()
    End Sub

    ''' <summary>Always empty, so Sections(i) throws for any index.</summary>
    Public ReadOnly Property Sections() As Sections
        Get
            Return _sections
        End Get
    End Property
End Class

Public Class Sections
    Inherits ReadOnlyCollection(Of Section)

    Friend Sub New()
        MyBase.New(New List(Of Section))
    End Sub
End Class

Public Class Section
    Friend Sub New()
    End Sub
End Class

End Namespace
