' Wraps one OLE DB connection to Sys.mdb in the startup folder, fixed when the object is created,
' with Open and Close returning it.
Imports System.Data.OleDb
Imports System.Windows.Forms

Namespace AcessSys
Public Class Sys_Connection
    Public conect As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                        Application.StartupPath & "\Sys.mdb" & ";Jet OLEDB:Database Password" & "=YOUR_DB_PASSWORD;")
    Public Function Open() As OleDb.OleDbConnection
        ' Call Open only on a fresh object or after Close, because opening an already open
        ' connection throws.
        conect.Open()
        Return conect
    End Function

    Public Function Close() As OleDb.OleDbConnection
        conect.Close()
        Return conect
    End Function
End Class
End Namespace
