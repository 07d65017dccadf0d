Imports System.Data.SqlClient
Public Class Server
    ''' <summary>
    ''' "Setting" when the form is opened from inside the program. SplashScreen sets it to "" when
    ''' no database answers at start-up. Load, btnSave, btnAttach and btnClose all branch on it.
    ''' </summary>
    Public Status As String

    Public Sub Save_Setting()
        ' Every field is written back, including the port while txtPort is disabled. Save then
        ' persists them beyond this run.
        My.Settings.TCP = chkOnline.Checked
        My.Settings.Server = cmbServer.Text
        My.Settings.Port = txtPort.Text
        My.Settings.UserID = txtUserID.Text
        My.Settings.Password = txtPassword.Text
        My.Settings.FTP = chkFTP.Checked
        My.Settings.Authentication = cmbAuthentication.Text
        My.Settings.DBName = txtDBName.Text
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Tests the connection the form's fields describe, built as SQL_Connection builds it.
    ''' </summary>
    Public Function CEK_Server() As Boolean
        Dim strCon As String
        If chkOnline.Checked = True Then
            ' With chkOnline the server and port are joined by a comma after "tcp:". For example,
            ' server Srv, port 1433 and database Db give "Data Source=tcp:Srv,1433;Initial
            ' Catalog=Db".
            strCon = "Data Source=tcp:" & cmbServer.Text & "," & txtPort.Text & ";Initial Catalog=" & txtDBName.Text
        Else
            strCon = "Data Source=" & cmbServer.Text & ";Initial Catalog=" & txtDBName.Text
        End If
        ' Only this exact text adds user ID and password; any other text, even empty, uses Windows
        ' integrated security. Both add a 10-second connect timeout, so a wrong server gives up
        ' after 10 seconds.
        If cmbAuthentication.Text = "SQL Server Authentication" Then
            strCon = strCon & ";User ID=" & txtUserID.Text & ";Password=" & txtPassword.Text & ";Connect Timeout=10"
        Else
            strCon = strCon & ";Integrated Security=True;Connect Timeout=10"
        End If
        Dim Konek = New SqlConnection(strCon)
        Try
            ' Only whether Open succeeds counts. The connection is closed right away and the
            ' message box reports the outcome.
            Konek.Open()
            Konek.Close()
            MsgBox("Koneksi Sukses", MsgBoxStyle.Information)
            Return True
        Catch ex As Exception
            MsgBox("Koneksi Gagal" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
            Konek.Close()
        End Try
        Return False
    End Function

    Private Sub Server_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each pick a back color; any other value keeps the designer color.
        If My.Settings.Style = 0 Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = 1 Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = 2 Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = 3 Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = 4 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 5 Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = 6 Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = 7 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 8 Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = 9 Then Me.BackColor = Color.White
        ' The guard adds the two choices only once, so loading the form again does not double the
        ' list.
        If cmbAuthentication.Items.Count = 0 Then
            cmbAuthentication.Items.Add("Windows Authentication")
            cmbAuthentication.Items.Add("SQL Server Authentication")
        End If
        chkFTP.Checked = My.Settings.FTP
        chkOnline.Checked = My.Settings.TCP
        cmbServer.Text = My.Settings.Server
        txtPort.Text = My.Settings.Port
        txtUserID.Text = My.Settings.UserID
        txtPassword.Text = My.Settings.Password
        txtDBName.Text = My.Settings.DBName
        ' Set last, so that when the text changes its TextChanged handler enables txtPassword
        ' according to the saved mode.
        cmbAuthentication.Text = My.Settings.Authentication
        ' Outside "Setting" mode the title-bar close is disabled; btnClose then ends the program.
        If Status <> "Setting" Then
            Me.CloseEnabled = False
        End If
    End Sub

    Private Sub cmbAuthentication_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAuthentication.TextChanged
        txtPassword.Enabled = (cmbAuthentication.Text = "SQL Server Authentication")
    End Sub

    Private Sub chkOnline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnline.CheckedChanged
        txtPort.Enabled = chkOnline.Checked
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        ' The Boolean result is not used here; the message boxes inside CEK_Server report it.
        CEK_Server()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Settings are saved before CreateDSN.SQL runs. An error there is only shown, and the
        ' saved message still follows.
        Save_Setting()
        Try
            CreateDSN.SQL()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        MsgBox("Pengaturan Tersimpan", MsgBoxStyle.Information)
        If Status <> "Setting" Then
            ' Standalone: start again from the splash, which checks the database and the licence.
            Me.Hide()
            With SplashScreen
                .Show()
                ' The progress bar restarts at zero, so SplashTimer runs its full count again
                ' before it checks the connection with the saved settings.
                .PB.Value = 0
                .SplashTimer.Start()
            End With
        End If
    End Sub

    Private Sub btnAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttach.Click
        ' DB_Attach receives the same mode, and in "Setting" mode it opens as a child of
        ' MDI_Parent.
        DB_Attach.Status = Status
        Me.Hide()
        If Status = "Setting" Then
            DB_Attach.MdiParent = MDI_Parent
        End If
        DB_Attach.Show()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' In standalone mode End ends the whole program; in "Setting" mode only this form closes.
        If Status = "Setting" Then
            Me.Close()
        Else
            End
        End If
    End Sub
End Class
