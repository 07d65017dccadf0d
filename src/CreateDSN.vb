' Registers an ODBC data source for SQL Server through the ODBC installer API, taking server,
' port, database and authentication from My.Settings. SQL builds keyword=value pairs, each ended
' by a null character, and hands them to SQLConfigDataSource. A failed call shows a message box.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.Win32

Module CreateDSN

    Private Declare Function SQLConfigDataSource Lib "ODBCCP32.DLL" ( _
        ByVal hwndParent As Integer, _
        ByVal fRequest As Integer, _
        ByVal lpszDriver As String, _
        ByVal lpszAttributes As String) As Integer

    Public Sub SQL()
        Dim accessAttributes As String
        Dim configAttributes As New StringBuilder()

        Dim dataSourceName As String
        Dim dataSourceDescription As String

        Dim serverName As String

        Dim pRtnVal As Integer

        ' With TCP on, the port is joined with a comma, so server db1 and port 1433 give db1,1433.
        If My.Settings.TCP = True Then
            serverName = "" & My.Settings.Server & "," & My.Settings.Port & ""
        Else
            serverName = "" & My.Settings.Server & ""
        End If

        dataSourceName = "Brirovia"

        Dim dataSourceDriver As String
        dataSourceDriver = "SQL Server"

        Dim databaseName As String
        databaseName = "" & My.Settings.DBName & ""

        dataSourceDescription = "Apotek DSN"

        configAttributes.Append("SERVER=")
        configAttributes.Append(serverName)
        ' Each pair must end in a null. After the last pair, the marshaller's own string
        ' terminator adds the second null that closes the list.
        configAttributes.Append(Chr(0))         ' Important to append a 0!
        configAttributes.Append("DSN=")         ' Optional
        configAttributes.Append(dataSourceName) ' Optional
        configAttributes.Append(Chr(0))         ' Important to append a 0!
        configAttributes.Append("DESCRIPTION=") ' Optional
        configAttributes.Append(dataSourceDescription) ' Optional
        configAttributes.Append(Chr(0))         ' Important to append a 0!
        configAttributes.Append("DATABASE=") ' Optional
        configAttributes.Append(databaseName) ' Optional
        configAttributes.Append(Chr(0))         ' Important to append a 0!

        ' Any setting other than the exact text Windows Authentication, an empty one included,
        ' yields TRUSTED_CONNECTION=NO.
        If My.Settings.Authentication = "Windows Authentication" Then
            configAttributes.Append("TRUSTED_CONNECTION=YES")
            configAttributes.Append(Chr(0))         ' Important to append a 0!
        Else
            configAttributes.Append("TRUSTED_CONNECTION=NO")
            configAttributes.Append(Chr(0))         ' Important to append a 0!
        End If

        accessAttributes = configAttributes.ToString()
        ' Request 1 adds a new data source, parent window 0 means no dialog is shown, and
        ' dataSourceDriver names the installed ODBC driver.
        pRtnVal = SQLConfigDataSource(0, 1, dataSourceDriver, accessAttributes)

        ' The API returns 1 on success; any other value is reported once, with no retry.
        If pRtnVal <> 1 Then
            MsgBox("ERROR with creating " & dataSourceName)
        Else
            Dim RegUser As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
            Using RegSoftware As Microsoft.Win32.RegistryKey = RegUser.OpenSubKey("SOFTWARE")
                Using RegODBCx As Microsoft.Win32.RegistryKey = RegSoftware.OpenSubKey("ODBC")
                End Using
            End Using
        End If
    End Sub
End Module
