''' <summary>
''' A lookup form that lists rows from the Users table in the grid, narrows them as text is typed
''' into either search box, and passes the chosen user's ID back to another form. Loading and each
''' search edit run the same sequence: set strCari and strSQLUser, call SELECT_User to refill
''' dsUser, then call DGX_User to rebind the grid and FORMAT_DGX to restyle it. Status decides which
''' form receives the ID when a row is picked by double-click or Enter.
''' </summary>
Public Class Find_User
    ''' <summary>
    ''' Set by the caller before showing the form; any value other than "Input User" or "Sales User"
    ''' makes GET_KODE do nothing.
    ''' </summary>
    Public Status As String
    Private strCari As String

    Public Sub SELECT_User()
        Try
            cmdUser = New SqlClient.SqlCommand
            cmdUser.Connection = SQL_Conn.Open
            cmdUser.CommandType = CommandType.Text
            cmdUser.CommandText = strSQLUser
            ' Wrapping in % matches the fragment anywhere in the column, e.g. "adm" becomes
            ' "%adm%" and finds "sysadmin".
            If strCari IsNot Nothing Then cmdUser.Parameters.AddWithValue("@Cari", "%" & strCari & "%")
            daUser = New SqlClient.SqlDataAdapter(cmdUser)
            ' Clearing first keeps rows from the previous search from piling up in MDT_User when
            ' Fill runs again.
            dsUser.Clear()
            daUser.Fill(dsUser, "MDT_User")
            SQL_Conn.Close()
            dtUser = dsUser.Tables("MDT_User")
        Catch ex As Exception
            ' On failure the connection is still closed, and dtUser keeps whatever it held from
            ' the last successful query.
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub DGX_User()
        With DGX
            .DataSource = dsUser.DefaultViewManager
            .DataMember = "MDT_User"
        End With
    End Sub

    ''' <summary>
    ''' Expects at least three columns, as the Select * query returns; the third is hidden. It runs
    ''' after every rebind.
    ''' </summary>
    Public Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .AllowUserToAddRows = False
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            ' Fixed widths for the first two visible columns, in pixels.
            .Columns(0).Width = 60
            .Columns(1).Width = 330
            .Columns(2).Visible = False
        End With
    End Sub

    Public Sub GET_KODE()
        ' An empty grid has no current row, so picking does nothing.
        If DGX.CurrentRow Is Nothing Then Exit Sub
        If Status = "Input User" Then
            ' Column 0 holds the user ID, which is copied into the target form before its check
            ' routine runs; the lookup then closes itself.
            Users.txtUserID.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            Users.CEK_User()
            Me.Close()
            Exit Sub
        ElseIf Status = "Sales User" Then
            Sales_User.txtKodeUser.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            Sales_User.CEK_USER()
            Me.Close()
            Exit Sub
        End If
    End Sub

    Private Sub Find_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height to the MDI parent minus its ribbon, status strip and a 30 px margin so
        ' the form fits inside the parent.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each style index maps to a back color, which FORMAT_DGX also uses for alternating grid
        ' rows.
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

        txtCariNama.Select()
        ' Cleared because the unfiltered query below has no @Cari parameter.
        strCari = Nothing
        strSQLUser = "Select * From Users Order By User_ID"
        SELECT_User()
        ' If the first query failed and the table was never created, binding is skipped.
        If dsUser.Tables("MDT_User") Is Nothing Then Exit Sub
        DGX_User()
        FORMAT_DGX()
    End Sub

    Sub DGX_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        GET_KODE()
    End Sub

    Private Sub txtCariNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariNama.KeyDown
        ' Enter or Down moves focus to the grid for row selection; Escape or End closes the form.
        If e.KeyCode = Keys.Enter Then DGX.Focus()
        If e.KeyCode = Keys.Down Then DGX.Focus()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.End Then Me.Close()
    End Sub

    Private Sub txtCariNama_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCariNama.TextChanged
        strCari = txtCariNama.Text
        ' Every keystroke reruns the query against UserName.
        strSQLUser = "Select * From Users Where UserName Like @Cari Order By User_ID"
        SELECT_User()
        DGX_User()
        FORMAT_DGX()
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        ' Enter on a grid row picks it, the same as a double-click.
        If e.KeyCode = Keys.Enter Then GET_KODE()
    End Sub

    Private Sub txtCariKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariKode.KeyDown
        If e.KeyCode = Keys.Enter Then DGX.Focus()
        If e.KeyCode = Keys.Down Then DGX.Focus()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.End Then Me.Close()
    End Sub

    Private Sub txtCariKode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCariKode.TextChanged
        ' Both search boxes write the same strCari, so whichever was edited last decides the
        ' filter.
        strCari = txtCariKode.Text
        ' Same flow as the name search, but the fragment is matched against User_ID.
        strSQLUser = "Select * From Users Where User_ID Like @Cari Order By User_ID"
        SELECT_User()
        DGX_User()
        FORMAT_DGX()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
