Imports System.Data.SqlClient

''' <summary>
''' Adds, changes and deletes a co-op member in the Anggota table (NoAnggota, CID, Nama, Alamat),
''' which Anggota_List reads through the Anggota_Daftar_Q view. CID is the member's customer code.
''' </summary>
Public Class Anggota
    ''' <summary>
    ''' btnSimpan_Click sets this to the INSERT or UPDATE text just before UPDATE_Anggota runs it.
    ''' </summary>
    Dim SQLAnggota As String
    ''' <summary>
    ''' Result of CEK_Simpanan: True when the member has savings rows or the check failed, and
    ''' either case blocks the delete.
    ''' </summary>
    Dim Relation As Boolean
    ''' <summary>
    ''' Result of UPDATE_Anggota; btnSimpan_Click clears the form only when it is True.
    ''' </summary>
    Dim Saved As Boolean

    ''' <summary>
    ''' Returns the form to its starting state: code entry enabled, save and delete disabled until a
    ''' code is checked.
    ''' </summary>
    Public Sub FIRST_LOAD()
        ' FIRST_LOAD leaves the text boxes as they are, so callers run CLEAR_TEXT first when the
        ' fields should be emptied.
        txtKode.Enabled = True
        txtKode.Select()
        btnSimpan.Text = "Simpan"
        btnSimpan.Enabled = False
        btnHapus.Enabled = False
    End Sub
    ''' <summary>
    ''' Proposes the next member number: the highest one plus 1, padded to 8 digits.
    ''' </summary>
    Public Sub GET_NUM()
        ' MAX returns NULL on an empty table, and the IsNumeric check also restarts at 1 when the
        ' highest value is not a number.
        Dim cmd As New SqlCommand("SELECT MAX([NoAnggota]) AS MaxID FROM Anggota", SQL_Conn.Open)
        Dim tmp As Object = cmd.ExecuteScalar
        Dim tmpIDint As Integer = 1
        If tmp IsNot DBNull.Value AndAlso IsNumeric(tmp) Then
            ' Example: a highest number of 00000042 converts to 42, so the proposal is 43, shown
            ' as 00000043. A number above 99999999 is shown with all its digits.
            tmpIDint = CInt(tmp) + 1
        End If
        txtKode.Text = Format(tmpIDint, "00000000")
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Decides the save mode for the code in txtKode. A found member loads its fields and sets the
    ''' caption to "Update", while an unknown code keeps "Simpan" so that the save inserts.
    ''' </summary>
    Public Sub CEK_Anggota()
        Dim cmd As New SqlCommand()
        With cmd
            .Connection = SQL_Conn.Open()
            .CommandText = "Select * From Anggota WHERE NoAnggota=@NoAnggota"
            .Parameters.AddWithValue("@NoAnggota", txtKode.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                txtCID.Text = Reader.Item("CID").ToString
                txtNama.Text = Reader.Item("Nama").ToString
                txtAlamat.Text = Reader.Item("Alamat").ToString
                btnSimpan.Text = "Update"
                ' The code is locked once a member is loaded so an update cannot point at another
                ' row.
                txtKode.Enabled = False
            Else
                ' The other fields are not cleared here, so text typed before the lookup is kept
                ' for the insert.
                btnSimpan.Text = "Simpan"
            End If
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try

        ' Save and delete are enabled after every lookup, whether the member was found or not and
        ' even after an error; a delete on an unknown code removes no row.
        btnSimpan.Enabled = True
        btnHapus.Enabled = True
        txtNama.Select()
    End Sub
    ''' <summary>
    ''' Takes the customer's name and address as the member's when the CID is a known customer.
    ''' </summary>
    Public Sub CEK_Customer()
        Dim cmd As New SqlCommand()
        With cmd
            .Connection = SQL_Conn.Open()
            .CommandText = "Select * From Customer WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtCID.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            ' When the customer is not found, the name and address typed so far stay unchanged.
            If Reader.Read Then
                txtNama.Text = Reader.Item("Nama").ToString
                txtAlamat.Text = Reader.Item("Alamat").ToString
            End If
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs whatever SQLAnggota holds, so btnSimpan_Click must set it first. cmdAnggota is replaced
    ''' by a new command on each call.
    ''' </summary>
    Public Sub UPDATE_Anggota()
        cmdAnggota = New SqlCommand
        With cmdAnggota
            .Connection = SQL_Conn.Open()
            ' The same parameter names serve both the INSERT and the UPDATE text.
            .CommandText = SQLAnggota
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoAnggota", txtKode.Text)
            .Parameters.AddWithValue("@CID", txtCID.Text)
            .Parameters.AddWithValue("@Nama", txtNama.Text)
            .Parameters.AddWithValue("@Alamat", txtAlamat.Text)
            ' Cleared before the write so that a failure leaves Saved False and the form keeps the
            ' input.
            Saved = False
            Try
                .ExecuteNonQuery()
                Saved = True
                MsgBox("Data Tersimpan", vbInformation)
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' No result flag is set here; btnHapus_Click goes on to clear the form after this returns.
    ''' </summary>
    Public Sub DELETE_Anggota()
        Dim cmd As New SqlCommand()
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Anggota WHERE NoAnggota=@NoAnggota"
            .Parameters.AddWithValue("@NoAnggota", txtKode.Text)
        End With
        Try
            cmd.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' A member with savings rows (Anggota_Simpanan.Customer holds the member number) cannot be
    ''' deleted.
    ''' </summary>
    Public Sub CEK_Simpanan()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open()
            .CommandText = "Select * From Anggota_Simpanan Where Customer=@NoAnggota"
            .Parameters.AddWithValue("@NoAnggota", txtKode.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            ' One row is enough: Read returns True when at least one savings row exists for the
            ' member.
            Relation = Reader.Read
            SQL_Conn.Close()
        Catch ex As Exception
            ' A failed check counts as related, so nothing is deleted when the result is unknown.
            Relation = True
            SQL_Conn.Close()
        End Try
    End Sub
    Public Sub CLEAR_TEXT()
        txtKode.Text = ""
        txtCID.Text = ""
        txtNama.Text = ""
        txtAlamat.Text = ""
    End Sub
    ''' <summary>Refreshes the member list when it is open.</summary>
    Sub REFRESH_List()
        ' Clicking the list's preview button reloads it; a closed or hidden list is left alone.
        If Anggota_List IsNot Nothing AndAlso Anggota_List.Visible Then Anggota_List.btnPreview.PerformClick()
    End Sub

    Private Sub txtKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode.KeyDown
        ' F5 opens the member list to pick a code, and Enter runs the lookup only when a code has
        ' been typed.
        If e.KeyCode = Keys.F5 Then
            btnSearch.PerformClick()
        ElseIf e.KeyCode = Keys.Enter And txtKode.Text <> "" Then
            CEK_Anggota()
        End If
    End Sub

    Private Sub Anggota_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each style number from 0 to 9 maps to one background colour, and other values keep the
        ' designer colour. Unlike the two other forms, this form applies no theme image.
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
        FIRST_LOAD()
    End Sub

    Private Sub txtNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNama.KeyDown
        ' Enter moves on only once a name is entered, because the name is required for saving.
        If e.KeyCode = Keys.Enter And txtNama.Text <> "" Then
            txtAlamat.Select()
        End If
    End Sub

    Private Sub txtAlamat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlamat.KeyDown
        ' The address is optional, so Enter always moves on to the customer code.
        If e.KeyCode = Keys.Enter Then
            txtCID.Select()
        End If
    End Sub

    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        If e.KeyCode = Keys.F5 Then
            btnCariCID.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            ' An empty CID skips the customer lookup, and focus goes to save either way.
            If txtCID.Text <> "" Then CEK_Customer()
            btnSimpan.Focus()
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' Only the member number and name are required; CID and address may be saved empty.
        If txtKode.Text = "" Or txtNama.Text = "" Then
            MsgBox("Data Belum Lengkap", MsgBoxStyle.Exclamation)
        Else
            ' The caption is the mode flag: CEK_Anggota sets "Update" for an existing member.
            If btnSimpan.Text = "Update" Then
                ' The update keys on the locked member number and can change every other column.
                SQLAnggota = "UPDATE Anggota SET CID=@CID,Nama=@Nama,Alamat=@Alamat WHERE NoAnggota=@NoAnggota"
            Else
                SQLAnggota = "INSERT INTO Anggota (NoAnggota,CID,Nama,Alamat) VALUES (@NoAnggota,@CID,@Nama,@Alamat)"
            End If
            UPDATE_Anggota()
            ' After a failed write the form keeps its values. After a successful one it resets,
            ' returns to code entry and refreshes the open list.
            If Not Saved Then Exit Sub
            CLEAR_TEXT()
            FIRST_LOAD()
            REFRESH_List()
        End If
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        CLEAR_TEXT()
        FIRST_LOAD()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    Private Sub btnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHapus.Click
        ' The savings check runs only after the user confirms, and the delete runs only when that
        ' check finds no savings row.
        Msg = MsgBox("Apakah Anda Yakin Akan Menghapus " & txtKode.Text & "  " & txtNama.Text & "?", MsgBoxStyle.YesNo, "Confirm")
        If Msg = vbYes Then
            CEK_Simpanan()
            If Relation = False Then
                DELETE_Anggota()
                CLEAR_TEXT()
                FIRST_LOAD()
                REFRESH_List()
            Else
                MsgBox("Data Tidak dapat dihapus. Terdapat Transaksi Simpanan yang berhubungan dengan Anggota " & txtNama.Text & "", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        With Anggota_List
            ' An empty Status_Form is what this form passes; Anggota_Simpanan opens the same list
            ' with "From Simpanan".
            .Status_Form = ""
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnCariCID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariCID.Click
        With Find_Customer
            .MdiParent = MDI_Parent
            ' "Input Anggota" is the Status passed to Find_Customer when this form opens it.
            .Status = "Input Anggota"
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The proposed number is the highest plus one at this moment; it is not reserved until the
        ' insert runs.
        GET_NUM()
        ' The lookup on the new number finds no row, which leaves the form in insert mode.
        CEK_Anggota()
    End Sub
End Class
