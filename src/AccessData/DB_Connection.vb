' Builds a Jet OLE DB connection from My.Settings.Datasource and opens it; Open and Close both act
' on and return the one shared Koneksi.
Imports System.Data
Imports System.Data.OleDb

Namespace AccessData
Public Class DB_Connection
    Public Provider, Password As String
    Public Koneksi As New OleDb.OleDbConnection

    Public Function Open() As OleDb.OleDbConnection
        Provider = "Microsoft.Jet.OLEDB.4.0"
        Password = "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        ' Closing first lets Open be called again and again, since the string of an open
        ' connection cannot be changed.
        If Koneksi.State = ConnectionState.Open Then
            Koneksi.Close()
        End If
        Koneksi.ConnectionString = "Provider=" & Provider & ";Data Source=" & My.Settings.Datasource & ";" & Password & ";"
        Koneksi.Open()
        Return Koneksi
    End Function

    Public Function Close() As OleDb.OleDbConnection
        Koneksi.Close()

        Return Koneksi
    End Function
End Class
End Namespace
