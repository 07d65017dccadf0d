' Stand-in for CrystalDecisions.Shared (Crystal Reports): only the types and members that the
' Apotek program uses. Crystal Reports itself cannot be had here.
Namespace CrystalDecisions.[Shared]

    ''' <summary>One value for a report parameter.</summary>
    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    ''' <summary>The values of one report parameter.</summary>
    Public Class ParameterValues
        Private ReadOnly Items As New List(Of ParameterDiscreteValue)

        Public Sub Add(ByVal value As ParameterDiscreteValue)
            Items.Add(value)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ParameterDiscreteValue
            Get
                Return Items(index)
            End Get
        End Property
    End Class

    Public Enum ConnectionInfoType
        CRQE
    End Enum

    ''' <summary>Logon data for a report table; kept only.</summary>
    Public Class ConnectionInfo
        Public Property UserID As String = ""
        Public Property Password As String = ""
        Public Property Type As ConnectionInfoType
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo
    End Class

    Public Enum PaperSize
        DefaultPaperSize = 0
        PaperLetter = 1
    End Enum

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

End Namespace
