''' <summary>
''' A dialog that adds, edits or deletes one row of the Akun_Header table, keyed by HID under a
''' given ID and GID. The caller sets ID, GID, Status and, for editing, HID before the form loads.
''' Load styles the form, then either builds a new HID with GET_ID or fills the text boxes with
''' Bind_Text. The Save and Delete buttons run INS_Header or DELETE_Header, which record the outcome
''' in opSucceeded. Only when that flag is true do the handlers refresh Account and close the form.
''' </summary>
Public Class Account_Header
    Public Status As String
    Dim cmdHeader As SqlClient.SqlCommand
    Public ID, GID, HID As Integer
    Private opSucceeded As Boolean

    Sub GET_ID()
        Dim nextNumber As Integer
        ' MAX picks the highest existing HID for this GID; ExecuteScalar returns DBNull when the
        ' GID has no rows yet.
        Dim cmd As New SqlClient.SqlCommand("SELECT MAX([HID]) AS MaxID FROM Akun_Header Where GID=" & GID, SQL_Conn.Open)
        Dim lastid As Object = cmd.ExecuteScalar()

        If lastid Is DBNull.Value Then
            ' The first header under a GID gets the suffix 101.
            nextNumber = 101
        Else
            Dim strID = CStr(lastid)
            ' The first three characters are dropped and the rest is read as the last suffix. For
            ' example, a max HID of 112105 becomes 105, which is incremented to 106.
            nextNumber = CInt(strID.Remove(0, 3))
            nextNumber += 1
        End If

        Dim nextid As String
        ' The parts are joined as text, not added. With ID 1, GID 12 and suffix 106, the new HID
        ' is "112106".
        nextid = ID & GID & nextNumber.ToString

        txtHID.Text = nextid

        SQL_Conn.Close()
    End Sub

    Sub INS_Header()
        cmdHeader = New SqlClient.SqlCommand
        With cmdHeader
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@ID", txtID.Text)
            .Parameters.AddWithValue("@GID", txtGID.Text)
            .Parameters.AddWithValue("@HID", txtHID.Text)
            .Parameters.AddWithValue("@Name", txtHeaderName.Text)

            ' Load sets the button caption to "Update" in Edit mode, so the caption decides
            ' between insert and update.
            If btnSave.Text = "Save" Then
                .CommandText = "Insert Into Akun_Header (CID,GID,HID,Header_Name) VALUES(@ID,@GID,@HID,@Name)"
            Else
                ' The row is matched by the HID the form was opened with.
                .Parameters.AddWithValue("@OldHID", HID)
                .CommandText = "UPDATE Akun_Header SET CID=@ID,GID=@GID,HID=@HID,Header_Name=@Name Where HID=@OldHID"
            End If
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
                ' btnSave_Click reads this flag right after the call. A failed command leaves it
                ' False, so the form stays open.
                opSucceeded = True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
                opSucceeded = False
                Exit Sub
            End Try

        End With
        ' Reached only after a successful command, because the Catch block exits first.
        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
    End Sub

    Sub CLEAR_TEXT()
        txtID.Text = ""
        txtGID.Text = ""
        txtHID.Text = ""
        txtHeaderName.Text = ""
    End Sub

    Sub CLEAR_Binding()
        txtID.DataBindings.Clear()
        txtGID.DataBindings.Clear()
        txtHID.DataBindings.Clear()
        txtHeaderName.DataBindings.Clear()
    End Sub

    Sub Bind_Text()
        cmdHeader = New SqlClient.SqlCommand
        With cmdHeader
            .Connection = SQL_Conn.Open
            ' If several rows share this HID, each pass overwrites the boxes and the last row read
            ' wins. If no row matches, the boxes keep their earlier values.
            .CommandText = "Select (CID),(GID),(HID),(Header_Name) From Akun_Header Where HID=" & HID
            Reader = cmdHeader.ExecuteReader()
            Try
                Do While Reader.Read
                    txtID.Text = Reader.GetValue(0)
                    txtGID.Text = Reader.GetValue(1)
                    txtHID.Text = Reader.GetValue(2)
                    txtHeaderName.Text = Reader.GetValue(3)
                Loop
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Sub DELETE_Header()
        cmdHeader = New SqlClient.SqlCommand
        With cmdHeader
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@HID", txtHID.Text)
            .CommandText = "Delete FROM Akun_Header Where HID=@HID"
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
                ' Read by btnDelete_Click in the same way that btnSave_Click reads it after
                ' INS_Header.
                opSucceeded = True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
                opSucceeded = False
                Exit Sub
            End Try
        End With
        MsgBox("Data Terhapus.", MsgBoxStyle.Information)
    End Sub

    Private Sub Account_Header_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The height is clamped to the parent's free area, which is the parent height minus the
        ' ribbon, the status strip and a 30-pixel margin. For example, 800 − 150 − 22 − 30 = 598.
        If Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Size = New Size(Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        ' Each style index from 0 to 9 picks a back color. Any other value leaves the current
        ' color unchanged.
        StyleManager.ManagerStyle = My.Settings.Style
        Icon = My.Resources.Apotek
        If My.Settings.Style = 0 Then
            BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = 1 Then
            BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = 2 Then
            BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = 3 Then
            BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = 4 Then
            BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = 6 Then
            BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = 7 Then
            BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = 9 Then
            BackColor = Color.White
        End If

        ' A theme name with no match here keeps the existing background image.
        If My.Settings.Theme = "Silver" Then
            BackgroundImage = My.Resources.Silver
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            BackgroundImage = My.Resources.Light_Blue
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            BackgroundImage = My.Resources.Green_Doted
            BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            BackgroundImage = My.Resources.Pink
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            BackgroundImage = My.Resources.Yellow
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            BackgroundImage = My.Resources.Violet
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            BackgroundImage = Nothing
        End If
        txtID.Text = ID
        txtGID.Text = GID
        txtHeaderName.Select()
        If Status = "Add New" Then
            GET_ID()
            txtHeaderName.Select()

            ' A suffix that grows past 999 makes the HID longer than six characters, so the form
            ' refuses to continue and closes.
            If txtHID.TextLength > 6 Then
                MsgBox("Tidak Bisa Dilanjutkan. Jumlah Maksimal Yang Bisa Ditambah Pada Level Ini Adalah 999999.", MsgBoxStyle.Information)
                Close()
            End If
            ' Save stays disabled until txtHeaderName_TextChanged sees a non-empty name. Delete
            ' stays off because the row does not exist yet.
            btnSave.Enabled = False
            btnDelete.Enabled = False
        End If

        If Status = "Edit" Then
            ' Bindings are cleared first so that Bind_Text can assign the Text values directly.
            CLEAR_Binding()
            Bind_Text()
            btnSave.Text = "Update"
            btnSave.Enabled = True
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        INS_Header()
        If Not opSucceeded Then Exit Sub
        ' This refresh runs only after the database change has succeeded.
        Account.EXPAND_Selection()
        CLEAR_TEXT()
        Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Nothing is deleted unless the user answers Yes.
        Msg = MsgBox("Yakin Akan Menghapus Header " & txtHID.Text & "  " & txtHeaderName.Text & "?", MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            DELETE_Header()
            If Not opSucceeded Then Exit Sub
            Account.EXPAND_Selection()
            CLEAR_TEXT()
            Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CLEAR_TEXT()
        Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub txtHeaderName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHeaderName.KeyDown
        ' Pressing Enter with an empty name does nothing, which matches Save staying disabled for
        ' an empty name.
        If e.KeyCode = Keys.Enter And txtHeaderName.Text <> "" Then
            btnSave.Focus()
        End If
    End Sub

    Private Sub txtHeaderName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHeaderName.TextChanged
        ' This handler makes Save follow whether a name is present, in both Add New and Edit
        ' modes.
        If txtHeaderName.Text = "" Then
            btnSave.Enabled = False
        Else
            btnSave.Enabled = True
        End If
    End Sub
End Class
