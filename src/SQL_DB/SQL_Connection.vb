' Builds a SQL Server connection string from application settings and opens it on the single
' SqlConnection each instance keeps and reuses. In Open, the FTP flag takes the stored web string
' as is; otherwise the TCP flag picks a tcp: server-and-port form, and without it a plain server
' form with pooling. Online always uses the web string. Both opening methods close an open
' connection first, show any failure in a message box and return Nothing, so callers must test the
' result.
Imports System.Data.SqlClient
Namespace SQL_DB
Public Class SQL_Connection
    Public Server As String
    Public Port As String
    Public UserID As String
    Public Password As String
    Public DBName As String
    Public Conn_String As String
    ''' <summary>
    ''' Open, Online and Close all act on and return this same object, never a new connection.
    ''' </summary>
    Public Koneksi As New SqlConnection

    Public Function Open() As SqlClient.SqlConnection
        Try
            Server = My.Settings.Server
            Port = My.Settings.Port
            UserID = My.Settings.UserID
            Password = My.Settings.Password
            DBName = My.Settings.DBName
            If My.Settings.FTP = True Then
                Conn_String = My.Settings.Web_Conn
            Else
                If My.Settings.TCP = True Then
                    ' Only this exact text selects user ID and password; any other value, empty
                    ' included, falls through to integrated security.
                    If My.Settings.Authentication = "SQL Server Authentication" Then
                        ' The tcp: prefix forces TCP/IP (the DBMSSOCN network library keyword is not
                        ' accepted by Mono's client), and the port follows the server after a comma.
                        Conn_String = "Data Source=tcp:" & My.Settings.Server & "," & My.Settings.Port & ";Initial Catalog=" & My.Settings.DBName & ";User ID=" & My.Settings.UserID & ";Password=" & My.Settings.Password & ";"
                    Else
                        Conn_String = "Data Source=tcp:" & My.Settings.Server & "," & My.Settings.Port & ";Initial Catalog=" & My.Settings.DBName & ";Integrated Security=True;"
                    End If
                Else
                    If My.Settings.Authentication = "SQL Server Authentication" Then
                        Conn_String = "Data Source=" & My.Settings.Server & ";Initial Catalog=" & My.Settings.DBName & ";User ID=" & My.Settings.UserID & ";Password=" & My.Settings.Password & ";Pooling=True"
                    Else
                        Conn_String = "Data Source=" & My.Settings.Server & ";Initial Catalog=" & My.Settings.DBName & ";Integrated Security=True;Pooling=True"
                    End If
                End If
            End If

            ' An open SqlConnection rejects a new ConnectionString, so it is closed before the
            ' string is replaced.
            If Koneksi.State = ConnectionState.Open Then Koneksi.Close()
            Koneksi.ConnectionString = Conn_String
            Koneksi.Open()
            Return Koneksi

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical)
        End Try
        ' Reached only when an exception was caught, since the Try returns on success.
        Return Nothing
    End Function

    Public Function Close() As SqlClient.SqlConnection
        Koneksi.Close()
        ' Returned even if it was never opened, because closing an already closed connection does
        ' nothing.
        Return Koneksi
    End Function

    Public Function Online() As SqlClient.SqlConnection
        Try
            Conn_String = My.Settings.Web_Conn
            If Koneksi.State = ConnectionState.Open Then Koneksi.Close()
            Koneksi.ConnectionString = Conn_String
            Koneksi.Open()
            Return Koneksi

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical)
        End Try
        Return Nothing
    End Function
End Class
End Namespace
