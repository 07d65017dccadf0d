' Adds, edits or deletes one row of the Akun_Category table through this dialog. On load, the
' Status field set by the caller picks the mode. "Add New" proposes the next key via GET_ID.
' "Edit" loads the row keyed by the ID field via Bind_Text and relabels the save button "Update",
' and INS_Category reads that label to choose between INSERT and UPDATE. Writes record failure in
' lastWriteFailed, so the click handlers refresh Account's tree and close the form only after a
' successful write.
Imports System.Data.SqlClient

Public Class Account_Category

    Public Status As String
    Dim cmdCategory As SqlCommand
    ''' <summary>
    ''' Set False at the start of each write and True only in its Catch block; the click handlers
    ''' read it right after the call instead of a return value.
    ''' </summary>
    Dim lastWriteFailed As Boolean
    Public ID As Integer

    ''' <summary>
    ''' Proposes MAX(ID)+1, or 1 when the table is empty, because MAX over no rows yields NULL,
    ''' which ExecuteScalar returns as DBNull. Example: a current maximum of 8 puts 9 in the ID box.
    ''' </summary>
    Public Sub GET_ID()
        Dim newID As Integer
        Dim IDu As Object
        Dim cmdID As New SqlCommand("SELECT MAX([ID]) AS MaxID FROM Akun_Category", SQL_Conn.Open)
        IDu = cmdID.ExecuteScalar
        If IDu Is DBNull.Value Then
            newID = 1
        Else
            ' IDu is typed Object, so this addition relies on late-bound conversion of the scalar
            ' to a number.
            newID = IDu + 1
        End If
        txtID.Text = newID
        SQL_Conn.Close()
    End Sub

    Public Sub INS_Category()
        cmdCategory = New SqlCommand
        lastWriteFailed = False
        With cmdCategory
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@ID", txtID.Text)
            .Parameters.AddWithValue("@Name", txtCategoryName.Text)
            ' The label is "Save" unless Load switched it to "Update" for Edit mode, so the button
            ' text alone selects the statement.
            If btnSave.Text = "Save" Then
                .CommandText = "Insert Into Akun_Category (ID,CategoryName) VALUES(@ID,@Name)"
            Else : .CommandText = "UPDATE Akun_Category SET ID=@ID,CategoryName=@Name Where ID=@ID"
            End If
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
                ' Exit Sub skips the success message; the connection has already been closed in
                ' this branch as well as in the success path.
                lastWriteFailed = True
                Exit Sub
            End Try
        End With
        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
    End Sub

    Public Sub CLEAR_TEXT()
        txtCategoryName.Text = ""
        txtID.Text = ""
    End Sub

    ''' <summary>
    ''' Load calls this before Bind_Text in Edit mode, so the boxes hold only the values assigned
    ''' directly from the query.
    ''' </summary>
    Public Sub CLEAR_Binding()
        txtID.DataBindings.Clear()
        txtCategoryName.DataBindings.Clear()
    End Sub

    ''' <summary>
    ''' Loads the row whose key equals the ID field. If no row matches, the loop body never runs and
    ''' both text boxes keep their previous contents.
    ''' </summary>
    Public Sub Bind_Text()
        cmdCategory = New SqlCommand
        With cmdCategory
            .Connection = SQL_Conn.Open
            .CommandText = "Select (ID),(CategoryName) From Akun_Category Where ID=" & ID
            Reader = cmdCategory.ExecuteReader
            Try
                Do While Reader.Read
                    txtID.Text = Reader.GetValue(0)
                    txtCategoryName.Text = Reader.GetValue(1)
                Loop
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Public Sub DELETE_Category()
        cmdCategory = New SqlCommand
        lastWriteFailed = False
        With cmdCategory
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@ID", txtID.Text)
            .CommandText = "Delete FROM Akun_Category Where ID=@ID"
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
                lastWriteFailed = True
                Exit Sub
            End Try
        End With
        MsgBox("Data Terhapus.", MsgBoxStyle.Information)
    End Sub

    Private Sub Account_Category_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the form's height to the MDI parent's area below the ribbon and above the status
        ' strip, less 30 pixels, leaving the width unchanged.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Each Style value from 0 to 9 maps to a fixed back color; any other value leaves the
        ' designer color in place.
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

        ' A theme name not listed leaves the current background image as it is; "Green Doted" is
        ' tiled while the other images are stretched.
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

        If Status = "Add New" Then
            GET_ID()
            txtCategoryName.Select()
            ' A proposed key of two or more digits stops the add. For example, GET_ID returning 10
            ' shows the message and closes the form.
            If txtID.TextLength > 1 Then
                MsgBox("Tidak Bisa Dilanjutkan. Jumlah Maksimal Yang Bisa Ditambah Pada Level Ini Adalah 9.", MsgBoxStyle.Information)
                Me.Close()
            End If
            ' Save stays disabled until TextChanged sees a non-empty name; Delete has no use for a
            ' row that does not exist yet.
            btnSave.Enabled = False
            btnDelete.Enabled = False
        End If

        If Status = "Edit" Then
            CLEAR_Binding()
            Bind_Text()
            txtCategoryName.Select()
            btnSave.Text = "Update"
            btnSave.Enabled = True
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        INS_Category()
        ' On failure the form stays open with its input, so the user can correct it and try again.
        If lastWriteFailed Then Exit Sub
        Account.TREE_Category()
        CLEAR_TEXT()
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The prompt shows the ID and name; nothing is deleted unless the answer is Yes.
        Msg = MsgBox("Yakin Akan Menghapus Kategori " & txtID.Text & "  " & txtCategoryName.Text & "?", MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            DELETE_Category()
            If lastWriteFailed Then Exit Sub
            Account.TREE_Category()
            CLEAR_TEXT()
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CLEAR_TEXT()
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub txtCategoryName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCategoryName.KeyDown
        ' Enter moves focus to Save only when a name has been typed; on an empty name the key does
        ' nothing here.
        If e.KeyCode = Keys.Enter And txtCategoryName.Text <> "" Then btnSave.Focus()
    End Sub

    Private Sub txtCategoryName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCategoryName.TextChanged
        ' Keeps Save enabled only while the name is non-empty, which also applies when Bind_Text
        ' fills the box in Edit mode.
        If txtCategoryName.Text = "" Then btnSave.Enabled = False Else : btnSave.Enabled = True
    End Sub
End Class
