' Opens a SQL Server connection from the Web_Conn setting, closing Koneksi first if it is already
' open, and returns it.
Imports System.Data
Imports System.Data.SqlClient


Namespace Online_DB
Public Class Online_Connection
    Public Server, Port, UserID, Password, DBName, Conn_String As String
    Public Koneksi As New SqlClient.SqlConnection

    Public Function Online() As SqlClient.SqlConnection
        ' Any failure is swallowed and the function then returns Nothing, so callers must check
        ' for it.
        Try
            Conn_String = My.Settings.Web_Conn
            If Koneksi.State = ConnectionState.Open Then
                Koneksi.Close()
            End If
            Koneksi.ConnectionString = Conn_String
            Koneksi.Open()
            Return Koneksi
        Catch ex As Exception

        End Try
    End Function
End Class
End Namespace
