' Stand-in for Microsoft SQL Server, for running the Apotek program where no SQL Server can be had.
' It listens on 127.0.0.1, speaks the TDS protocol as System.Data.SqlClient needs it, and runs the
' program's T-SQL on SQLite: one SQLite file per database name (Initial Catalog) in the data folder,
' a database that does not exist yet is made by running the schema script (batches split at GO).
'
' Build: dotnet build stubs/SqlServer/SqlServer.vbproj            (output: stubs/SqlServer/bin/)
' Run:   dotnet stubs/SqlServer/bin/SqlServer.dll --port 1433 --data DIR --schema src/Database/Apotek.sql
' The program then connects with Data Source=127.0.0.1,1433 and any user name and password.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Microsoft.Data.Sqlite

Friend Module Program
    Private DataDir As String = "."
    Private SchemaFile As String = ""
    Private ReadOnly CreateLock As New Object

    Sub Main(args As String())
        Dim port = 1433
        For i = 0 To args.Length - 2
            Select Case args(i)
                Case "--port" : port = CInt(args(i + 1))
                Case "--data" : DataDir = args(i + 1)
                Case "--schema" : SchemaFile = args(i + 1)
            End Select
        Next
        Directory.CreateDirectory(DataDir)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SqlServer stand-in listening on 127.0.0.1," & port)
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim t As New Thread(AddressOf New Session(client).Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Function NewConn(file As String, pooling As Boolean) As SqliteConnection
        Return New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = file, .Pooling = pooling}.ToString())
    End Function

    ' Opens the database's SQLite file; a new one gets the schema script first, or is a copy of the
    ' SQLite file the login asks to attach (AttachDbFilename), failing as SQL Server does when the
    ' name is taken by another file, the file is missing or it is not such a file.
    Function OpenDb(name As String, Optional create As Boolean = True, Optional withSchema As Boolean = True, Optional attach As String = "") As SqliteConnection
        Dim file = Path.Combine(DataDir, Regex.Replace(name, "[\\/:*?""<>|]", "_") & ".db")
        SyncLock CreateLock
            ' Database names compare without case, as on SQL Server.
            Dim same = Directory.GetFiles(DataDir, "*.db").FirstOrDefault(Function(f) f.Equals(file, StringComparison.OrdinalIgnoreCase))
            If same IsNot Nothing Then file = same
            If attach <> "" Then
                If IO.File.Exists(file) AndAlso Path.GetFullPath(attach) <> Path.GetFullPath(file) Then Throw New SqlError("Database '" & name & "' already exists. Choose a different database name.", 1801)
                If Not IO.File.Exists(attach) Then Throw New SqlError("Unable to open the physical file """ & attach & """. Operating system error 2: ""2(The system cannot find the file specified.)"".", 5120)
                Dim head(15) As Byte
                Using f = IO.File.OpenRead(attach)
                    f.Read(head, 0, 16)
                End Using
                If Text.Encoding.ASCII.GetString(head) <> "SQLite format 3" & ChrW(0) Then Throw New SqlError("Could not open new database '" & name & "'. CREATE DATABASE is aborted.", 1813)
            End If
            If Not IO.File.Exists(file) Then
                If Not create Then Throw New SqlError("Database '" & name & "' does not exist.")
                Dim tmp = file & ".new"
                If IO.File.Exists(tmp) Then IO.File.Delete(tmp)
                Using c = NewConn(tmp, False)
                    c.Open()
                    If attach <> "" Then
                        Using src = NewConn(attach, False)
                            src.Open()
                            src.BackupDatabase(c)
                        End Using
                    ElseIf withSchema AndAlso SchemaFile <> "" AndAlso Not name.Equals("master", StringComparison.OrdinalIgnoreCase) Then
                        Dim eng As New Engine(c, name)
                        For Each batch In Regex.Split(IO.File.ReadAllText(SchemaFile), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                            For Each o In eng.Run(batch, Nothing)
                                If o.ErrorText IsNot Nothing Then Console.Error.WriteLine("schema: " & o.ErrorText & " in: " & batch.Trim())
                            Next
                        Next
                    End If
                End Using
                IO.File.Move(tmp, file)
            End If
        End SyncLock
        Dim conn = NewConn(file, True)
        conn.Open()
        Return conn
    End Function

    ' File names from the program may carry Windows separators.
    Function HostPath(p As String) As String
        Return If(Path.DirectorySeparatorChar = "/"c, p.Replace("\"c, "/"c), p)
    End Function
End Module
