Imports System.Data.SqlClient

''' <summary>
''' Adds, changes and deletes one account of Akun_Daftar under the category (ID), group (GID)
''' and header (HID) that Account sets before ShowDialog; KodeAkun names the account for Edit.
''' A new account gets the header's HID followed by a running number from 1001, so that its
''' code is 10 characters long as Account's tree expects. An account that journals use is not
''' deleted.
''' </summary>
Public Class Account_Daftar
    ''' <summary>
    ''' Status selects the mode in Load: "Add New" generates a code and starts with save and delete
    ''' disabled, "Edit" loads the account named by KodeAkun, and any other value leaves the fields
    ''' as designed.
    ''' </summary>
    Public Status As String
    Public ID, GID, HID As Integer
    Public KodeAkun As String
    ''' <summary>
    ''' INS_Akun and DELETE_Akun set this when their write throws, so the click handlers keep the
    ''' form open and skip refreshing Account.
    ''' </summary>
    Dim lastWriteFailed As Boolean

    ''' <summary>
    ''' Runs only in Add New mode. The proposed code goes only to txtKodeAkun, and INS_Akun later
    ''' inserts whatever that box then holds.
    ''' </summary>
    Sub GET_ID()
        Dim nextNumber As Integer
        ' Only codes of the HID and four more characters count, so shorter codes under the
        ' header do not break the numbering.
        Dim cmd As New SqlCommand("SELECT MAX([KodeAkun]) AS MaxID FROM Akun_Daftar Where HID=@HID AND KodeAkun LIKE @Pola", SQL_Conn.Open)
        cmd.Parameters.AddWithValue("@HID", HID)
        cmd.Parameters.AddWithValue("@Pola", HID & "____")
        Dim lastid As Object = cmd.ExecuteScalar()

        ' MAX over no matching rows gives DBNull, so the first account under a header gets 1001.
        ' Example: with HID 123456 and the highest code 1234561005, removing six characters leaves
        ' 1005, so the next code is 1234561006.
        If lastid Is DBNull.Value Then
            nextNumber = 1001
        Else
            ' The first 6 characters are the HID, the rest is the running number.
            nextNumber = CInt(CStr(lastid).Remove(0, 6)) + 1
        End If
        ' Concatenation turns HID into text, and the length check in Load measures this string.
        txtKodeAkun.Text = HID & nextNumber.ToString

        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' One method serves both modes. The caption of btnSave picks the statement, and the same
    ''' parameters are bound for both, with CID, GID and HID unused by the UPDATE.
    ''' </summary>
    Sub INS_Akun()
        Dim cmdAkun As New SqlCommand
        ' Reset at the start so that a failure from an earlier attempt does not block this one.
        lastWriteFailed = False
        With cmdAkun
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@CID", ID)
            .Parameters.AddWithValue("@GID", GID)
            .Parameters.AddWithValue("@HID", HID)
            .Parameters.AddWithValue("@KodeAkun", txtKodeAkun.Text)
            .Parameters.AddWithValue("@NamaAkun", txtNamaAkun.Text)
            .Parameters.AddWithValue("@Normal_Post", cmbNormal.Text)
            .Parameters.AddWithValue("@CF", chkCF.Checked)
            .Parameters.AddWithValue("@MT", chkMT.Checked)
            .Parameters.AddWithValue("@NR", chkNR.Checked)
            .Parameters.AddWithValue("@LR", chkLR.Checked)
            .Parameters.AddWithValue("@PM", chkPM.Checked)

            ' Load sets the caption to "Update" in Edit mode. The opening balance is kept; it is
            ' entered in Saldo_Awal.
            If btnSave.Text = "Save" Then
                .CommandText = "Insert Into Akun_Daftar (CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,Saldo_Awal,CF,MT,NR,LR,PM) " & _
                "VALUES(@CID,@GID,@HID,@KodeAkun,@NamaAkun,@Normal_Post,0,@CF,@MT,@NR,@LR,@PM)"
            Else
                ' The update matches on KodeAkun and leaves the code, CID, GID, HID and Saldo_Awal
                ' unchanged, so an account cannot move to another header here.
                .CommandText = "UPDATE Akun_Daftar SET NamaAkun=@NamaAkun,Normal_Post=@Normal_Post,CF=@CF,MT=@MT,NR=@NR,LR=@LR,PM=@PM Where KodeAkun=@KodeAkun"
            End If
            ' The connection is closed in both branches. On failure the method returns before the
            ' success message and leaves lastWriteFailed set.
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
        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
    End Sub

    Sub CLEAR_TEXT()
        txtID.Text = ""
        txtGID.Text = ""
        txtHID.Text = ""
        txtKodeAkun.Text = ""
        txtNamaAkun.Text = ""
    End Sub

    ''' <summary>
    ''' Fills the fields for Edit from the row with KodeAkun. With no matching row they keep their
    ''' designer values, and a NULL flag column makes CBool throw, which is shown and leaves the
    ''' later checkboxes as they were.
    ''' </summary>
    Sub Bind_Text()
        Dim cmdAkun As New SqlCommand
        With cmdAkun
            .Connection = SQL_Conn.Open
            .CommandText = "Select NamaAkun,Normal_Post,CF,MT,NR,LR,PM From Akun_Daftar Where KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@KodeAkun", KodeAkun)
            Try
                Reader = .ExecuteReader()
                Do While Reader.Read
                    txtNamaAkun.Text = Reader("NamaAkun").ToString
                    cmbNormal.Text = Reader("Normal_Post").ToString
                    chkCF.Checked = CBool(Reader("CF"))
                    chkMT.Checked = CBool(Reader("MT"))
                    chkNR.Checked = CBool(Reader("NR"))
                    chkLR.Checked = CBool(Reader("LR"))
                    chkPM.Checked = CBool(Reader("PM"))
                Loop
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
        ' Set after the query, even when it fails, because JUMLAH_Jurnal, DELETE_Akun and the
        ' update all key on txtKodeAkun rather than on KodeAkun.
        txtKodeAkun.Text = KodeAkun
    End Sub

    ''' <summary>
    ''' Counts the journal lines, open and closed, that use the account.
    ''' </summary>
    Function JUMLAH_Jurnal() As Integer
        ' Both tables are counted in one round trip, with the account code bound once and used in
        ' both subqueries. Example: 3 open lines and 2 closed lines give 5, which blocks the
        ' delete.
        Dim cmd As New SqlCommand("SELECT (SELECT COUNT(*) FROM Jurnal_Detail WHERE KodeAkun=@KodeAkun) + (SELECT COUNT(*) FROM Jurnal_Closed WHERE KodeAkun=@KodeAkun)", SQL_Conn.Open)
        cmd.Parameters.AddWithValue("@KodeAkun", txtKodeAkun.Text)
        Dim Jumlah As Integer = 0
        Try
            Jumlah = CInt(cmd.ExecuteScalar())
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' Unknown use counts as used, so nothing is deleted.
            Jumlah = 1
        End Try
        SQL_Conn.Close()
        Return Jumlah
    End Function

    ''' <summary>
    ''' Called only after JUMLAH_Jurnal returned 0 and the user confirmed; it removes the row whose
    ''' code is in txtKodeAkun.
    ''' </summary>
    Sub DELETE_Akun()
        Dim cmdAkun As New SqlCommand
        lastWriteFailed = False
        With cmdAkun
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeAkun", txtKodeAkun.Text)
            .CommandText = "Delete FROM Akun_Daftar Where KodeAkun=@KodeAkun"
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

    Private Sub Account_Daftar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Caps the height to the space the MDI parent leaves between its ribbon and status strip,
        ' less 30 pixels. Example: a parent of 800 with a 150 ribbon and a 22 status strip allows
        ' at most 598, so a 650-high form is cut to 598 and a shorter one is left alone.
        If Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Size = New Size(Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        ' Each style number from 0 to 9 maps to one background colour; any other value keeps the
        ' colour set in the designer.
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

        ' The theme is compared as exact text. An unlisted theme leaves the designer background
        ' image in place, and only "Green Doted" tiles its image.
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
        ' These boxes only display the values Account set before ShowDialog; the writes use the
        ' fields ID, GID and HID.
        txtID.Text = ID
        txtGID.Text = GID
        txtHID.Text = HID
        txtNamaAkun.Select()
        If Status = "Add New" Then
            GET_ID()
            ' The code is HID plus the running number, so it grows past 10 characters once the
            ' number reaches 10000, as after a highest code ending in 9999.
            If txtKodeAkun.TextLength > 10 Then
                MsgBox("Tidak Bisa Dilanjutkan. Jumlah Maksimal Yang Bisa Ditambah Pada Level Ini Adalah 9999999999.", MsgBoxStyle.Information)
                Close()
            End If
            ' Category 1 (the debit side of the balance sheet in Saldo_Awal) starts on Debet,
            ' the others on Kredit.
            cmbNormal.Text = IIf(ID = 1, "Debet", "Kredit")
            ' A new account starts with only the NR flag set.
            chkCF.Checked = False
            chkMT.Checked = False
            chkNR.Checked = True
            chkLR.Checked = False
            chkPM.Checked = False
            ' Saving waits for a name through txtNamaAkun_TextChanged, and delete stays off
            ' because the new account does not exist yet.
            btnSave.Enabled = False
            btnDelete.Enabled = False
        End If

        If Status = "Edit" Then
            Bind_Text()
            ' INS_Akun reads this caption to choose UPDATE, so it must be set here before any
            ' save.
            btnSave.Text = "Update"
            ' Bind_Text has already filled the name, but this line enables saving even when the
            ' loaded name is empty.
            btnSave.Enabled = True
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Account.EXPAND_Selection is called only after a successful write. On failure the form
        ' stays open with the input kept, so the user can retry.
        INS_Akun()
        If lastWriteFailed Then Exit Sub
        Account.EXPAND_Selection()
        CLEAR_TEXT()
        Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The usage check comes before the confirmation, so an account used in any journal, open
        ' or closed, is refused without asking.
        If JUMLAH_Jurnal() > 0 Then
            MsgBox("Akun " & txtKodeAkun.Text & "  " & txtNamaAkun.Text & " Sudah Dipakai Dalam Jurnal. Tidak Bisa Dihapus.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Msg = MsgBox("Yakin Akan Menghapus Akun " & txtKodeAkun.Text & "  " & txtNamaAkun.Text & "?", MsgBoxStyle.YesNo)
        ' Only a Yes answer deletes; any other answer leaves the form open unchanged.
        If Msg = MsgBoxResult.Yes Then
            DELETE_Akun()
            If lastWriteFailed Then Exit Sub
            Account.EXPAND_Selection()
            CLEAR_TEXT()
            Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel writes nothing and does not call Account.EXPAND_Selection.
        CLEAR_TEXT()
        Close()
    End Sub

    Private Sub txtNamaAkun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNamaAkun.KeyDown
        ' Enter moves to the save button only when a name is present, which matches the rule that
        ' enables that button.
        If e.KeyCode = Keys.Enter And txtNamaAkun.Text <> "" Then
            btnSave.Focus()
        End If
    End Sub

    Private Sub txtNamaAkun_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNamaAkun.TextChanged
        ' Saving is allowed only with a name.
        btnSave.Enabled = txtNamaAkun.Text <> ""
    End Sub
End Class
