' Stand-in for CrystalDecisions.CrystalReports.Engine (Crystal Reports): only the types and
' members that the Apotek program uses. Nothing is rendered and no .rpt file is read: the
' document keeps the report file name, the selection formula and the parameter values it is
' given, so that the viewer stand-in can show them and tests can read them.
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private SubreportList As New List(Of ReportDocument)

        Public ReadOnly Property FileName As String = ""
        Public Property RecordSelectionFormula As String = ""
        Public ReadOnly Property DataDefinition As New DataDefinition
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property Database As New Database

        ''' <summary>Starts afresh with the given file name. A missing file does not fail.</summary>
        Public Sub Load(ByVal filename As String)
            Close()
            _FileName = filename
        End Sub

        ''' <summary>Forgets the file, the formula, the parameters and the print options.</summary>
        Public Sub Close()
            _FileName = ""
            RecordSelectionFormula = ""
            _DataDefinition = New DataDefinition
            _PrintOptions = New PrintOptions
            _Database = New Database
            SubreportList = New List(Of ReportDocument)
        End Sub

        ''' <summary>There is no database to log on to: does nothing.</summary>
        Public Sub SetDatabaseLogon(ByVal user As String, ByVal password As String)
        End Sub

        ''' <summary>There is no printing here: prints nothing.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
        End Sub

        ''' <summary>There is no data to fetch: does nothing.</summary>
        Public Sub Refresh()
        End Sub

        ''' <summary>The subreport at index, made on first use.</summary>
        Public ReadOnly Property Subreports(ByVal index As Integer) As ReportDocument
            Get
                While SubreportList.Count <= index
                    SubreportList.Add(New ReportDocument)
                End While
                Return SubreportList(index)
            End Get
        End Property
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions
    End Class

    ''' <summary>The report's parameters by name; a name not seen before is added.</summary>
    Public Class ParameterFieldDefinitions
        Implements IEnumerable(Of ParameterFieldDefinition)

        Private ReadOnly Fields As New List(Of ParameterFieldDefinition)

        Default Public ReadOnly Property Item(ByVal fieldName As String) As ParameterFieldDefinition
            Get
                For Each f In Fields
                    If String.Equals(f.Name, fieldName, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                Dim field As New ParameterFieldDefinition(fieldName)
                Fields.Add(field)
                Return field
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of ParameterFieldDefinition) Implements IEnumerable(Of ParameterFieldDefinition).GetEnumerator
            Return Fields.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class ParameterFieldDefinition
        Private Values As New ParameterValues

        Public Sub New(ByVal name As String)
            _Name = name
        End Sub

        Public ReadOnly Property Name As String

        ''' <summary>A copy of the values applied so far; add to it and apply it back.</summary>
        Public ReadOnly Property CurrentValues As ParameterValues
            Get
                Return CopyOf(Values)
            End Get
        End Property

        ''' <summary>Keeps the given values as the parameter's values.</summary>
        Public Sub ApplyCurrentValues(ByVal currentValues As ParameterValues)
            Values = CopyOf(currentValues)
        End Sub

        Private Shared Function CopyOf(ByVal source As ParameterValues) As ParameterValues
            Dim copy As New ParameterValues
            For i = 0 To source.Count - 1
                copy.Add(source(i))
            Next
            Return copy
        End Function
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
        Public Property PaperSize As PaperSize
        Public Property PaperOrientation As PaperOrientation
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables
    End Class

    ''' <summary>The report's tables; with no .rpt read, there are none.</summary>
    Public Class Tables
        Implements IEnumerable(Of Table)

        Private ReadOnly Items As New List(Of Table)

        Public Function GetEnumerator() As IEnumerator(Of Table) Implements IEnumerable(Of Table).GetEnumerator
            Return Items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class Table
        Public ReadOnly Property LogOnInfo As New TableLogOnInfo

        Public Sub ApplyLogOnInfo(ByVal logOnInfo As TableLogOnInfo)
            _LogOnInfo = logOnInfo
        End Sub
    End Class

End Namespace
