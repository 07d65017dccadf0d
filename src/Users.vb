' Maintains the Users table from one form. The user types or picks an ID, CEK_User loads that row
' or treats the ID as new, and Save then inserts or updates according to the caption CEK_User left
' on the button. Each database step opens the shared SQL_Conn, runs one command and closes the
' connection again, with readers going into the shared Reader field. FIRST_LOAD resets the form
' after loading, saving, deleting and cancelling, so every action starts again from an empty ID
' with Save and Delete disabled.
Imports System.Data.SqlClient
''' <summary>
''' The users that Login checks: User_ID, UserName, Password and Level (the order Find_User and
''' Sales_User read by position). Login finds the user by UserName and compares the password as
''' stored, and the Level picks the Hak_Akses row, so only levels that have a rights row are offered.
''' </summary>
Public Class Users

    ''' <summary>
    ''' Save stays disabled until CEK_User has run, so nothing can be saved before the typed or
    ''' picked ID has been looked up.
    ''' </summary>
    Sub FIRST_LOAD()
        CLEAR_TEXT()
        Populate_Level()
        txtUserID.Enabled = True
        btnSimpan.Text = "Simpan"
        btnSimpan.Enabled = False
        btnHapus.Enabled = False
        txtUserID.Select()
    End Sub

    ''' <summary>
    ''' Rebuilds the level choices from Hak_Akses on every reset, so rights levels added or removed
    ''' elsewhere show up the next time the form is cleared.
    ''' </summary>
    Sub Populate_Level()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT Level FROM Hak_Akses ORDER BY Level"
        End With
        ' The list is cleared before the query, so repeated resets never pile up duplicate levels;
        ' if the query fails the list stays empty or partly filled after the message.
        cboLevel.Items.Clear()
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                cboLevel.Items.Add(CStr(Reader.GetValue(0)))
            End While
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Looks up txtUserID (Find_User sets it before calling this). A stored user fills the boxes
    ''' and switches Save to "Update"; an unknown ID is a new user.
    ''' </summary>
    Public Sub CEK_User()
        ' An empty ID only returns focus to the box; the buttons keep their state, so Save stays
        ' disabled after a reset.
        If Trim(txtUserID.Text) = "" Then
            txtUserID.Select()
            Exit Sub
        End If
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT User_ID,UserName,Password,Level FROM Users WHERE User_ID=@User_ID"
            .Parameters.AddWithValue("@User_ID", Trim(txtUserID.Text))
        End With
        Try
            Reader = cmd.ExecuteReader
            ' Only the first matching row is read; the four values are taken by position in the
            ' order of the SELECT.
            If Reader.Read Then
                txtUserName.Text = CStr(Reader.GetValue(1))
                ' The password is loaded as stored, so an update that leaves it untouched writes
                ' the same text back, trimmed.
                txtPassword.Text = CStr(Reader.GetValue(2))
                Dim Lvl As String = CStr(Reader.GetValue(3))
                ' A level without a rights row is still shown, so an update keeps it unless changed.
                If Not cboLevel.Items.Contains(Lvl) Then cboLevel.Items.Add(Lvl)
                cboLevel.Text = Lvl
                btnSimpan.Text = "Update"
                btnHapus.Enabled = True
                ' The UPDATE and DELETE find the row by this ID.
                txtUserID.Enabled = False
            Else
                btnSimpan.Text = "Simpan"
                btnHapus.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
        End Try
        SQL_Conn.Close()
        ' Save is enabled after any lookup, whether a row was found or not, which is what allows
        ' btnSimpan_Click to run at all.
        btnSimpan.Enabled = True
        txtUserName.Select()
    End Sub

    ''' <summary>True when another user already has this name; Login looks users up by name.</summary>
    Function CEK_UserName() As Boolean
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Leaving out the current ID lets an update keep the user's own name. For example,
            ' with user A named budi, saving A as budi counts 0 and passes, while saving a new B
            ' as budi counts 1 and returns True.
            .CommandText = "SELECT COUNT(*) FROM Users WHERE UserName=@UserName AND User_ID<>@User_ID"
            .Parameters.AddWithValue("@UserName", Trim(txtUserName.Text))
            .Parameters.AddWithValue("@User_ID", Trim(txtUserID.Text))
        End With
        Try
            CEK_UserName = CInt(cmd.ExecuteScalar) > 0
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            ' Returning True on error makes btnSimpan_Click stop, so nothing is written when the
            ' name check itself cannot run.
            CEK_UserName = True
        End Try
        SQL_Conn.Close()
    End Function

    Sub UPDATE_User(ByVal SQLUser As String)
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = SQLUser
            .Parameters.AddWithValue("@User_ID", Trim(txtUserID.Text))
            .Parameters.AddWithValue("@UserName", Trim(txtUserName.Text))
            ' Login compares the password with the trimmed text that was typed.
            .Parameters.AddWithValue("@Password", Trim(txtPassword.Text))
            .Parameters.AddWithValue("@Level", cboLevel.Text)
            Try
                .ExecuteNonQuery()
                MsgBox("Data Tersimpan", MsgBoxStyle.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Deletes without asking; btnHapus_Click does the confirming. An error is shown, but the
    ''' caller still resets the form afterwards.
    ''' </summary>
    Sub DELETE_User()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Users WHERE User_ID=@User_ID"
            .Parameters.AddWithValue("@User_ID", Trim(txtUserID.Text))
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    Sub CLEAR_TEXT()
        txtUserID.Text = ""
        txtUserName.Text = ""
        txtPassword.Text = ""
        cboLevel.SelectedIndex = -1
    End Sub

    Private Sub Users_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the window inside the space below the ribbon and above the status strip, less 30.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style numbers 0 to 9 each pick a fixed back colour; any other value leaves the colour
        ' set in the designer.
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
        ' Theme names must match exactly. An unknown name keeps the current background image, and
        ' only Green Doted is tiled while the others are stretched.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If

        ' The reset runs last, after styling, so the form opens with the level list filled and
        ' focus on the ID box.
        FIRST_LOAD()
    End Sub

    Private Sub txtUserID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserID.KeyDown
        ' F5 opens the user finder, and Enter looks up whatever ID was typed.
        If e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            CEK_User()
        End If
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        ' Find_User hands the picked ID back through txtUserID and CEK_User.
        With Find_User
            .Status = "Input User"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub txtUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.KeyDown
        If e.KeyCode = Keys.Enter Then txtPassword.Select()
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then cboLevel.Select()
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' All four fields are required, and the text fields are checked after trimming, so a
        ' password made only of spaces is refused.
        If Trim(txtUserID.Text) = "" Or Trim(txtUserName.Text) = "" Or Trim(txtPassword.Text) = "" Or cboLevel.Text = "" Then
            MsgBox("Isi User ID, Nama User, Password dan Level.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If CEK_UserName() Then
            MsgBox("Nama User " & Trim(txtUserName.Text) & " sudah dipakai.", MsgBoxStyle.Exclamation)
            txtUserName.Select()
            Exit Sub
        End If
        ' The mode comes from the button caption, which CEK_User sets.
        If btnSimpan.Text = "Simpan" Then
            UPDATE_User("INSERT INTO Users (User_ID,UserName,Password,Level) VALUES(@User_ID,@UserName,@Password,@Level)")
        Else
            UPDATE_User("UPDATE Users SET UserName=@UserName,Password=@Password,Level=@Level WHERE User_ID=@User_ID")
        End If
        ' After a save the form resets, so the next change needs a fresh lookup, which also brings
        ' back the right caption.
        FIRST_LOAD()
    End Sub

    Private Sub btnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHapus.Click
        ' The user who is logged in cannot delete himself.
        If Trim(txtUserID.Text) = User_ID Then
            MsgBox("User yang sedang login tidak dapat dihapus.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The shared Msg holds the answer; the ID and name shown are the untrimmed box text.
        Msg = MsgBox("Hapus User " & txtUserID.Text & "  '" & txtUserName.Text & "'..?", MsgBoxStyle.OkCancel, "Konfirm")
        ' Only OK deletes; Cancel leaves the loaded user on the form unchanged.
        If Msg = MsgBoxResult.Ok Then
            DELETE_User()
            FIRST_LOAD()
        End If
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        ' Cancel throws away unsaved edits by resetting the form; nothing is written to the
        ' database.
        FIRST_LOAD()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
