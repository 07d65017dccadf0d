' Stand-in for JRO.JetEngine (Jet Replication Objects, COM), used by the Apotek program's Compact
' form. The Jet engine cannot be had here, so CompactDatabase does not compact: it copies the
' source data file to the destination, so that a usable copy is left where the caller expects it.
Imports System.Data.Common
Imports System.IO

Namespace JRO

    Public Class JetEngine

        ''' <summary>Copies the file named by Data Source in the source connection string to the
        ''' Data Source of the destination one. Like Jet, it fails if the destination exists.</summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            File.Copy(DataSource(SourceConnection), DataSource(Destconnection))
        End Sub

        Private Shared Function DataSource(ByVal connection As String) As String
            Dim b As New DbConnectionStringBuilder
            b.ConnectionString = connection
            Return CStr(b("Data Source"))
        End Function
    End Class

End Namespace
