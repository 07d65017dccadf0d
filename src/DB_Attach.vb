Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Public Class DB_Attach
    ''' <summary>
    ''' When this is "Setting", Close only closes the form and the Server form opens as an MDI
    ''' child; any other value, Nothing included, disables the form's close box and makes btnClose
    ''' end the program.
    ''' </summary>
    Public Status As String

    ''' <summary>
    ''' DBName is not written here; only a successful attach sets it. CBool(CheckState) gives True
    ''' for Checked and also for Indeterminate, and False only for Unchecked. Authentication comes
    ''' from the combo, which Load resets to Windows Authentication, so saving without touching the
    ''' combo stores that value.
    ''' </summary>
    Public Sub Save_Setting()
        My.Settings.TCP = chkOnline.CheckState
        My.Settings.Server = cmbServer.Text
        My.Settings.Port = txtPort.Text
        My.Settings.UserID = txtUserID.Text
        My.Settings.Password = txtPassword.Text
        My.Settings.FTP = CBool(chkFTP.CheckState)
        My.Settings.Authentication = cmbAuthentication.Text
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Each branch yields one connection string, and the test only opens and at once closes it, so
    ''' nothing is read from or written to the database.
    ''' </summary>
    Sub CEK_Server()
        Dim strCon As String

        ' The FTP branch tests Web_Conn, the connection the program opens with FTP set. The online
        ' branch adds ",port" and the TCP/IP library and reads authentication from My.Settings. The
        ' local branch reads it from the combo box.
        If chkFTP.Checked = True Then
            strCon = My.Settings.Web_Conn
        Else
            If chkOnline.Checked = True Then
                If My.Settings.Authentication = "SQL Server Authentication" Then
                    ' Example: server "SRV", port "1433", DBName "Apotek" gives "Data
                    ' Source=tcp:SRV,1433;Initial Catalog=Apotek;User ID=...;Password=...;". The
                    ' empty strings concatenated in between add nothing.
                    strCon = "Data Source=tcp:" & "" & cmbServer.Text & "" & "," & "" & txtPort.Text & "" & ";" & "" & "Initial Catalog=" & "" & My.Settings.DBName & "" & ";User ID=" & "" & txtUserID.Text & "" & ";Password=" & "" & txtPassword.Text & "" & ";"
                Else
                    strCon = "Data Source=tcp:" & "" & cmbServer.Text & "" & "," & "" & txtPort.Text & "" & ";" & "" & "Initial Catalog=" & "" & My.Settings.DBName & "" & ";Integrated Security=True;"
                End If
            Else
                If cmbAuthentication.Text = "SQL Server Authentication" Then
                    strCon = "Data Source=" & "" & cmbServer.Text & "" & ";" & "Initial Catalog=" & "" & My.Settings.DBName & "" & ";User ID=" & "" & txtUserID.Text & "" & ";Password=" & "" & txtPassword.Text & "" & ";"
                Else
                    strCon = "Data Source=" & "" & cmbServer.Text & "" & ";" & "Initial Catalog=" & "" & My.Settings.DBName & "" & ";Integrated Security=True;"
                End If
            End If
        End If
        Dim Konek = New SqlConnection(strCon)
        Try
            ' A failed Open lands in Catch, where Err.Description holds the exception's message.
            ' Close on a connection that never opened does nothing.
            Konek.Open()
            Konek.Close()
            MsgBox("Koneksi Sukses", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("Koneksi Gagal" & vbNewLine & Err.Description, MsgBoxStyle.Critical)
            Konek.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Enumeration runs only while the list is empty, so after it has filled the list once, later
    ''' drop-downs reuse the cached names.
    ''' </summary>
    Public Sub GET_Server()
        Dim dt As System.Data.DataTable
        Try
            If cmbServer.Items.Count = 0 Then
                MsgBox("Please Wait While We Getting Server Names. Please Click OK to Continue", MsgBoxStyle.Information)
                Cursor.Current = Cursors.WaitCursor

                ' The enumerator queries the network and blocks until it returns a DataTable with
                ' ServerName and InstanceName columns, so the wait cursor is set first.
                dt = System.Data.Sql.SqlDataSourceEnumerator.Instance.GetDataSources
                For Each oRow As DataRow In dt.Rows

                    ' A default instance has an empty InstanceName and is listed by server name
                    ' alone. A named one becomes "SERVER\INSTANCE", e.g. "PC1" and "SQLEXPRESS"
                    ' give "PC1\SQLEXPRESS".
                    If oRow.Item("InstanceName").ToString = "" Then
                        cmbServer.Items.Add(oRow.Item("ServerName"))
                    Else
                        cmbServer.Items.Add(oRow.Item("ServerName").ToString & "\" & oRow.Item("InstanceName").ToString)
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
            ' dt stays Nothing when the list was already filled, so the text is only replaced by
            ' the first name right after a fresh enumeration, overwriting the server restored from
            ' settings.
            If Not (dt Is Nothing) Then
                dt.Dispose()
                If cmbServer.Items.Count > 0 Then
                    cmbServer.Text = cmbServer.Items.Item(0)
                End If
            End If
        End Try
    End Sub

    Private Sub Server_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shrinks the form to fit inside the MDI parent below the ribbon and above the status
        ' strip, leaving a 30-pixel margin.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        ' Style indexes 0 to 9 each pick a back color; any other index leaves the designer color.
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        If My.Settings.Style = 0 Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = 1 Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = 2 Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = 3 Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = 4 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = 6 Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = 7 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = 9 Then
            Me.BackColor = Color.White
        End If
        chkFTP.Checked = My.Settings.FTP
        chkOnline.Checked = My.Settings.TCP
        cmbServer.Text = My.Settings.Server
        txtPort.Text = My.Settings.Port
        txtUserID.Text = My.Settings.UserID
        txtPassword.Text = My.Settings.Password

        With cmbAuthentication
            .Items.Add("Windows Authentication")
            .Items.Add("SQL Server Authentication")
        End With
        ' The combo is always reset to Windows Authentication, so the check below takes the Else
        ' branch here and the credential boxes start disabled until SQL Server Authentication is
        ' picked.
        cmbAuthentication.Text = "Windows Authentication"
        If cmbAuthentication.Text = "SQL Server Authentication" Then
            txtUserID.Enabled = True
            txtPassword.Enabled = True
        Else
            txtUserID.Enabled = False
            txtPassword.Enabled = False
        End If
        
        If My.Settings.TCP = True Then
            txtPort.Enabled = True
        Else
            txtPort.Enabled = False
        End If
        ' The database name box is reset to "Apotek" on every load.
        txtDBName.Text = "Apotek"
        If Status <> "Setting" Then
            Me.CloseEnabled = False
        End If
    End Sub
    ''' <summary>
    ''' Both modes save the settings and call CreateDSN.SQL. Outside "Setting" mode the form then
    ''' closes and Login is shown.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Status = "Setting" Then
            Save_Setting()
            CreateDSN.SQL()
            MsgBox("Pengaturan Tersimpan", MsgBoxStyle.Information)
        Else
            Save_Setting()
            CreateDSN.SQL()
            MsgBox("Pengaturan Tersimpan", MsgBoxStyle.Information)
            Me.Close()
            Login.Show()
        End If

    End Sub
    ''' <summary>
    ''' End stops the whole application at once, without closing other forms first.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If Status = "Setting" Then
            Me.Close()
        Else
            End
        End If
    End Sub
    Private Sub chkOnline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnline.CheckedChanged
        If chkOnline.Checked = False Then
            txtPort.Enabled = False
        Else
            txtPort.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Unlike CEK_Server, this connection string ignores chkOnline and the port and always uses the
    ''' plain server name.
    ''' </summary>
    Private Sub btnAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttach.Click
        Dim oConn As SqlConnection
        If txtDBName.Text = "" Then
            MsgBox("Tentukan Nama Database", MsgBoxStyle.Critical)
            Exit Sub
        End If
        oConn = New SqlConnection
        If cmbAuthentication.Text = "SQL Server Authentication" Then
            ' AttachDbFilename makes the server attach the file named in txtLocation as the
            ' database named in txtDBName when the connection opens, e.g.
            ' "C:\App\Database\Apotek.mdf" as 'Apotek', waiting up to 30 seconds.
            oConn.ConnectionString = "Data Source=" & cmbServer.Text + ";AttachDbFilename=" & txtLocation.Text + ";User ID=" & txtUserID.Text + ";Password=" & txtPassword.Text + ";Database='" & txtDBName.Text + "';Connect Timeout=30"
        Else
            oConn.ConnectionString = "Data Source=" & cmbServer.Text + ";AttachDbFilename=" & txtLocation.Text + ";Integrated Security=True" + ";Database='" & txtDBName.Text + "';Connect Timeout=30"
        End If
        Try
            oConn.Open()
            oConn.Close()
            ' Settings change only after the open succeeds. A failed attach leaves them as they
            ' were, and My.Settings.Save is not called here.
            My.Settings.Server = cmbServer.Text
            My.Settings.DBName = txtDBName.Text
            My.Settings.Authentication = cmbAuthentication.Text
            My.Settings.UserID = txtUserID.Text
            My.Settings.Password = txtPassword.Text
            CreateDSN.SQL()

            MsgBox("Attach Database Sukses", MsgBoxStyle.Information)
            Me.Close()
            ' The splash progress is reset to 0 before its timer starts again.
            With SplashScreen
                .Show()
                .PB.Value = 0
                .SplashTimer.Start()
            End With
        Catch ex As Exception
            MsgBox("Attach Database Gagal " & ex.Message & "", MsgBoxStyle.Critical)
            oConn.Close()
        End Try

    End Sub

    Private Sub cmbAuthentication_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAuthentication.TextChanged
        If cmbAuthentication.Text = "SQL Server Authentication" Then
            txtUserID.Enabled = True
            txtPassword.Enabled = True
        Else
            txtUserID.Enabled = False
            txtPassword.Enabled = False
        End If
    End Sub
    Private OpenFileDialog As New OpenFileDialog()
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' The dialog starts in the Database folder under the application's start path and lists
        ' only .MDF files.
        OpenFileDialog.InitialDirectory = "" & Application.StartupPath & "\Database"
        OpenFileDialog.Filter = "SQL Server Database (*.MDF)|*.MDF"
        If OpenFileDialog.ShowDialog(Me) = DialogResult.OK Then
            txtLocation.Text = OpenFileDialog.FileName
            Try
                Dim OwnerAndGroup As String
                OwnerAndGroup = Environment.UserDomainName & "\" & Environment.UserName
                AccessControl.AddDirectorySecurity("" & txtLocation.Text & "", "" & OwnerAndGroup & "", System.Security.AccessControl.FileSystemRights.FullControl, System.Security.AccessControl.AccessControlType.Allow)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try

        End If
    End Sub

    Private Sub btnServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnServer.Click
        ' Status is copied to the Server form before this one closes, so the Server form opens in
        ' the same mode.
        Server.Status = Status
        Me.Close()
        If Status = "Setting" Then
            With Server
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        Else
            Server.Show()
        End If
    End Sub

    Private Sub btnDetach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oCMD As New SqlCommand
    End Sub


    Private Sub btnGetServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GET_Server()
    End Sub

    ''' <summary>
    ''' Opening the drop-down triggers the network query, which runs only while the list is still
    ''' empty.
    ''' </summary>
    Private Sub cmbServer_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbServer.DropDown
        GET_Server()
    End Sub

End Class
