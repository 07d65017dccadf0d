' Reads and writes one Hak_Akses row per level, with the set of rights taken from the form's check
' boxes rather than from a fixed list of columns. On load the level list is filled, the logged-in
' user's level is chosen and its rights shown. Choosing a level or pressing Enter reloads the
' boxes, and Simpan writes them back and refills the list. Rights is rebuilt on every clear, read
' and save, so a check box added to a group box becomes a column in the SELECT mapping, the UPDATE
' and the INSERT alike. Each database method opens the shared SQL_Conn, uses the shared Reader
' where it reads, and closes the connection before returning.
Imports System.Data.SqlClient
''' <summary>
''' The rights of each Level in Hak_Akses: one bit column per right, read by MDI_Parent.Hak_Akses
''' at login. Each check box is named chk plus its column name, so the boxes give the column list.
''' </summary>
Public Class Hak_AksesFrm

    ''' <summary>Every right's check box, chkEditing and the ones inside the group boxes.</summary>
    Function Rights() As List(Of CheckBox)
        ' chkEditing comes first, then the group boxes in control-collection order; only check
        ' boxes that sit directly inside a GroupBox placed directly on the form are found, so any
        ' other box is not treated as a right.
        Dim Daftar As New List(Of CheckBox)
        Daftar.Add(chkEditing)
        For Each grp As Control In Me.Controls
            If TypeOf grp Is GroupBox Then
                For Each chk As Control In grp.Controls
                    If TypeOf chk Is CheckBox Then Daftar.Add(chk)
                Next
            End If
        Next
        Return Daftar
    End Function

    ''' <summary>The levels that have a rights row, those of the users, and "Kasir", which the
    ''' program itself knows.</summary>
    Sub Populate_Level()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' UNION drops duplicates, so a level that has both a rights row and users is listed
            ' once.
            .CommandText = "SELECT Level FROM Hak_Akses UNION SELECT Level FROM Users ORDER BY Level"
        End With
        cboLevel.Items.Clear()
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                If Not IsDBNull(Reader.GetValue(0)) Then cboLevel.Items.Add(CStr(Reader.GetValue(0)))
            End While
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
        End Try
        SQL_Conn.Close()
        ' "Kasir" is appended after the sorted levels when absent, so it can sit out of
        ' alphabetical order.
        If Not cboLevel.Items.Contains("Kasir") Then cboLevel.Items.Add("Kasir")
    End Sub

    ''' <summary>Shows the chosen level's rights; a level without a row shows every box empty.</summary>
    Sub CEK_Level()
        ' Clearing first is what leaves every box empty for a blank level or one without a row.
        For Each chk As CheckBox In Rights()
            chk.Checked = False
        Next
        If Trim(cboLevel.Text) = "" Then Exit Sub
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM Hak_Akses WHERE Level=@Level"
            .Parameters.AddWithValue("@Level", Trim(cboLevel.Text))
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                For Each chk As CheckBox In Rights()
                    ' The column is the box name minus its first three characters, so chkEditing
                    ' reads Editing; a NULL column shows unchecked, and a box with no matching
                    ' column throws into the Catch, leaving later boxes unchecked.
                    chk.Checked = Not IsDBNull(Reader(chk.Name.Substring(3))) AndAlso CBool(Reader(chk.Name.Substring(3)))
                Next
            End If
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>Updates the level's row; a level without a row gets one.</summary>
    Sub SAVE_Hak_Akses()
        ' Example with chkEditing and one other box chkBeli: Kolom ends "Level,Editing,Beli",
        ' Nilai "@Level,@Editing,@Beli", Ubah "Editing=@Editing,Beli=@Beli".
        Dim Kolom As String = "Level"
        Dim Nilai As String = "@Level"
        Dim Ubah As String = ""
        Dim cmd As New SqlCommand
        ' The level is trimmed, so " Kasir " is saved and matched as "Kasir".
        cmd.Parameters.AddWithValue("@Level", Trim(cboLevel.Text))
        For Each chk As CheckBox In Rights()
            Kolom &= "," & chk.Name.Substring(3)
            Nilai &= ",@" & chk.Name.Substring(3)
            ' IIf leaves the comma off the first pair only.
            Ubah &= IIf(Ubah = "", "", ",") & chk.Name.Substring(3) & "=@" & chk.Name.Substring(3)
            cmd.Parameters.AddWithValue("@" & chk.Name.Substring(3), chk.Checked)
        Next
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Hak_Akses SET " & Ubah & " WHERE Level=@Level"
            Try
                ' The UPDATE runs first; zero affected rows means the level has no row yet, and
                ' the same parameters then feed the INSERT.
                If .ExecuteNonQuery() = 0 Then
                    .CommandText = "INSERT INTO Hak_Akses (" & Kolom & ") VALUES(" & Nilai & ")"
                    .ExecuteNonQuery()
                End If
                MsgBox("Hak Akses " & Trim(cboLevel.Text) & " Tersimpan", MsgBoxStyle.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    Private Sub Hak_AksesFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the window inside the space below the ribbon and above the status strip, less 30.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Styles 0 to 9 each pick a back colour; any other value keeps the designer colour.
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
        ' A theme name not listed here leaves the background image as designed.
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

        Populate_Level()
        ' Starts on the logged-in user's level.
        cboLevel.Text = Level
        CEK_Level()
        cboLevel.Select()
    End Sub

    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLevel.SelectedIndexChanged
        CEK_Level()
    End Sub

    Private Sub cboLevel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLevel.KeyDown
        ' A typed level is looked up on Enter; an unknown one is a new level.
        If e.KeyCode = Keys.Enter Then CEK_Level()
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        If Trim(cboLevel.Text) = "" Then
            MsgBox("Pilih atau ketik Level.", MsgBoxStyle.Exclamation)
            cboLevel.Select()
            Exit Sub
        End If
        ' Populate_Level clears cboLevel.Items, which can clear the text, so the trimmed level is
        ' kept here and put back afterwards, now as a listed item.
        Dim Lvl As String = Trim(cboLevel.Text)
        SAVE_Hak_Akses()
        Populate_Level()
        cboLevel.Text = Lvl
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
