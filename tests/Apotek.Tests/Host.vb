Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

''' <summary>
''' What every test stands on: the SQL Server stand-in on a free loopback port with an empty data
''' folder, the program's settings pointed at it, and one UI thread on which the program's forms
''' are created, driven and closed. Message boxes are answered and recorded, so that none blocks.
''' </summary>
Friend Module Host
    Public ReadOnly Property Settings As Apotek.My.MySettings
        Get
            Return Apotek.My.MySettings.Default
        End Get
    End Property
    Public ReadOnly Property Forms As Apotek.My.MyProject.MyForms
        Get
            Return Apotek.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>The texts of the message boxes shown, in order.</summary>
    Public Messages As New List(Of String)
    ''' <summary>Answers for the next message boxes; OK when empty.</summary>
    Public Answers As New Queue(Of DialogResult)
    Public Port As Integer
    Private Server As Process
    Private DbCount As Integer
    Private Defaults As New Dictionary(Of String, Object)
    Private DialogSeen As New Dictionary(Of Form, Date)
    Private UiContext As Control
    Private UiReady As New ManualResetEvent(False)

    Public ReadOnly Property Root As String
        Get
            If Environment.GetEnvironmentVariable("APOTEK_ROOT") IsNot Nothing Then Return Environment.GetEnvironmentVariable("APOTEK_ROOT")
            Dim d = New DirectoryInfo(Path.GetDirectoryName(GetType(Host).Assembly.Location))
            While d IsNot Nothing AndAlso Not File.Exists(Path.Combine(d.FullName, "src", "Apotek.vbproj"))
                d = d.Parent
            End While
            Return d.FullName
        End Get
    End Property

    Private Sub StartServer()
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start() : Port = CType(l.LocalEndpoint, IPEndPoint).Port : l.Stop()
        Dim data = Path.Combine(Path.GetTempPath(), "apotek-tests-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(data)
        Dim dll = If(Environment.GetEnvironmentVariable("APOTEK_SQLSERVER"), Path.Combine(Root, "stubs", "SqlServer", "bin", "SqlServer.dll"))
        Dim psi As New ProcessStartInfo("dotnet", String.Format("""{0}"" --port {1} --data ""{2}"" --schema ""{3}""", dll, Port, data, Path.Combine(Root, "src", "Database", "Apotek.sql")))
        psi.UseShellExecute = False
        Server = Process.Start(psi)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If Not Server.HasExited Then Server.Kill()
        For i = 1 To 300
            Try
                Using c As New TcpClient("127.0.0.1", Port)
                End Using
                Exit For
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
    End Sub

    Private Sub StartUi()
        Dim t As New Thread(Sub()
                                UiContext = New Control
                                UiContext.CreateControl()
                                Dim h = UiContext.Handle
                                Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler tm.Tick, AddressOf AnswerMessageBoxes
                                tm.Start()
                                UiReady.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        UiReady.WaitOne()
    End Sub

    Private Sub AnswerMessageBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then
                Messages.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            ElseIf f.GetType.Namespace = "System.Windows.Forms" AndAlso f.Visible AndAlso f.Modal Then
                ' Any other dialog of the framework (file or folder dialogs) a test did not answer
                ' is cancelled after a while, so that no run waits for it.
                If Not DialogSeen.ContainsKey(f) Then DialogSeen(f) = Date.Now
                If Date.Now - DialogSeen(f) > TimeSpan.FromSeconds(5) Then
                    Messages.Add("Cancelled: " & f.Text)
                    f.DialogResult = DialogResult.Cancel
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts the stand-in and the UI thread on first use and gives the program a fresh database.
    ''' The licence check runs first, as at the program's start.
    ''' </summary>
    Public Sub Fresh()
        If Server Is Nothing Then
            For Each p As System.Configuration.SettingsProperty In Settings.Properties
                Defaults(p.Name) = Settings(p.Name)
            Next
            StartServer()
            StartUi()
        End If
        ' Each test starts from the program's default settings, pointed at the stand-in.
        For Each d In Defaults
            Settings(d.Key) = d.Value
        Next
        Settings.Server = "127.0.0.1"
        Settings.Port = Port.ToString
        DbCount += 1
        Settings.DBName = "T" & Process.GetCurrentProcess.Id & "_" & DbCount
        UI(Sub()
               ' Closing MDI_Parent ends the program (End), so the other windows are closed first
               ' and the main window is disposed.
               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                   If f.Name <> "MDI_Parent" Then f.Close()
               Next
               ' Look-ups that hid themselves after a pick are not among the open forms under Mono.
               For Each fi In Forms.GetType.GetFields(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
                   Dim f = TryCast(fi.GetValue(Forms), Form)
                   If f IsNot Nothing AndAlso Not f.IsDisposed AndAlso Not f.Visible AndAlso f.MdiParent IsNot Nothing Then f.Dispose()
               Next
               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                   f.Dispose()
               Next
               Forms.SplashScreen.CEK_Aktivasi()
           End Sub)
        Messages.Clear()
        Answers.Clear()
    End Sub

    ''' <summary>Starts the program as a user does: the splash, then Login with these credentials.</summary>
    Public Sub LogIn(Optional user As String = "Admin", Optional password As String = "admin")
        UI(Sub()
               ' As DB_Attach restarts it: the splash runs again from zero and then shows Login.
               Forms.SplashScreen.Show()
               Forms.SplashScreen.PB.Value = 0
               Forms.SplashScreen.SplashTimer.Start()
           End Sub)
        For i = 1 To 100
            Pump(100)
            Dim shown As Boolean
            UI(Sub() shown = Forms.Login.Visible)
            If shown Then Exit For
        Next
        UI(Sub()
               Forms.Login.txtUser.Text = user
               Forms.Login.txtPassword.Text = password
               Forms.Login.btnLogin.PerformClick()
           End Sub)
        Pump()
    End Sub

    ''' <summary>Clicks a ribbon tab, then the ribbon button with that text, as a user does.</summary>
    Public Sub ClickRibbon(tab As String, button As String)
        UI(Sub()
               Dim all = Controls(Forms.MDI_Parent.ribbonControl).OfType(Of Button).ToList
               all.First(Function(b) b.Text = tab).PerformClick()
               Application.DoEvents()
               all.First(Function(b) b.Text = button AndAlso b.Visible).PerformClick()
           End Sub)
        Pump()
    End Sub

    Public Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ''' <summary>The open form of that name (the program's default instances are shown by name).</summary>
    Public Function OpenForm(name As String) As Form
        Dim found As Form = Nothing
        UI(Sub() found = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = name AndAlso f.Visible))
        Return found
    End Function

    ''' <summary>Presses a key in a control, as a user's key press reaches its KeyDown handlers.</summary>
    Public Sub Press(c As Control, key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>Types one character into a control; returns the character its KeyPress handlers let through.</summary>
    Public Function Type(c As Control, ch As Char) As Char
        Dim e As New KeyPressEventArgs(ch)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
        Return If(e.Handled, ChrW(0), e.KeyChar)
    End Function

    ''' <summary>Runs the action on the UI thread and hands back its exception.</summary>
    Public Sub UI(action As Action)
        Dim err As Exception = Nothing
        UiContext.Invoke(Sub()
                             Try
                                 action()
                             Catch ex As Exception
                                 err = ex
                             End Try
                         End Sub)
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>Starts the action on the UI thread without waiting for it (for a form shown with ShowDialog).</summary>
    Public Sub UIBegin(action As Action)
        WaitForDialog(False)
        UiContext.BeginInvoke(action)
        WaitForDialog(True)
    End Sub

    Private Sub WaitForDialog(shown As Boolean)
        For i = 1 To 50
            Pump(100)
            Dim now As Boolean
            UI(Sub() now = Application.OpenForms.Cast(Of Form).Any(Function(f) f.Modal AndAlso f.Visible))
            If now = shown Then Exit For
        Next
    End Sub

    ''' <summary>Lets the UI thread handle its pending events for a while.</summary>
    Public Sub Pump(Optional ms As Integer = 200)
        Dim until = Date.Now.AddMilliseconds(ms)
        While Date.Now < until
            UI(Sub() Application.DoEvents())
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Reads one value from the test database on a connection of its own.</summary>
    Public Function Scalar(sql As String, ParamArray args() As Object) As Object
        Using c As New SqlConnection(String.Format("Data Source=tcp:127.0.0.1,{0};Initial Catalog={1};User ID=sa;Password=x;Pooling=False", Port, Settings.DBName))
            c.Open()
            Using cmd As New SqlCommand(sql, c)
                For i = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, args(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Runs a statement on the test database (setting up data a test starts from).</summary>
    Public Sub Exec(sql As String, ParamArray args() As Object)
        Using c As New SqlConnection(String.Format("Data Source=tcp:127.0.0.1,{0};Initial Catalog={1};User ID=sa;Password=x;Pooling=False", Port, Settings.DBName))
            c.Open()
            Using cmd As New SqlCommand(sql, c)
                For i = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, args(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Module
