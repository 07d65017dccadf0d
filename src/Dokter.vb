' Maintains rows of the Dokter table through a form. A code in txtKode is either typed or
' generated, then looked up, and the lookup decides whether saving inserts a new row or updates
' the existing one. The caption of btnSimpan serves as that insert/update mode flag. The fields
' SQLDokter, Saved, Relation and Relation2 carry results from one helper to the next within a
' single click. Each database helper opens the shared Public_Var.SQL_Conn and closes it again in
' both its success and error branches.
Imports System.Data.SqlClient

Public Class Dokter
    ''' <summary>
    ''' Holds the INSERT or UPDATE text chosen in btnSimpan_Click; UPDATE_Dokter executes whatever
    ''' is here, so it must be assigned before that call.
    ''' </summary>
    Dim SQLDokter As String
    ''' <summary>
    ''' Set by CEK_Jual and CEK_Piutang respectively; btnHapus_Click deletes only when both are
    ''' False.
    ''' </summary>
    Dim Relation As Boolean
    Dim Relation2 As Boolean
    ''' <summary>
    ''' Set by UPDATE_Dokter; True only when the statement ran without throwing, and btnSimpan_Click
    ''' stops when it is False.
    ''' </summary>
    Dim Saved As Boolean
    ''' <summary>
    ''' When this equals "From Sales", a successful save hands the code to the Sales form and closes
    ''' this form; any other value resets this form instead.
    ''' </summary>
    Public Form_Status As String
    ''' <summary>
    ''' Returns to the entry state with save and delete disabled; they are enabled only at the end
    ''' of CEK_Dokter, so a lookup must happen before either button works.
    ''' </summary>
    Public Sub FIRST_LOAD()
        txtKode.Enabled = True
        txtKode.Select()
        btnSimpan.Text = "Simpan"
        btnSimpan.Enabled = False
        btnHapus.Enabled = False
    End Sub
    Public Sub GET_NUM()
        ' Derives the next code from the highest existing Kode and pads it with zeros to eight
        ' characters.
        Dim cmd As New SqlCommand("SELECT MAX([Kode]) AS MaxID FROM Dokter", Public_Var.SQL_Conn.Open)
        Dim tmp As Object
        Dim tmpIDint As Integer
        Dim tmpID As String
        Dim fmt As String
        tmp = cmd.ExecuteScalar

        ' An empty table makes MAX return DBNull, so numbering starts at "0000000" & "1", giving
        ' "00000001".
        If tmp Is System.DBNull.Value Then
            tmpIDint = 1
            tmpID = "0000000" & tmpIDint.ToString
        Else

            ' A maximum equal to zero is treated like an empty table and also yields "00000001".
            If tmp = 0 Then
                tmpIDint = 1
                tmpID = "0000000" & tmpIDint.ToString
            Else
                tmpID = tmp
                ' The text is parsed as an integer and incremented, so "00000042" becomes 42, then
                ' 43, then "43".
                tmpIDint = CInt(tmpID.Remove(0, 0))
                tmpIDint = tmpIDint + 1
                tmpID = tmpIDint.ToString


                ' Zeros are prefixed according to the digit count, so "43" (length 2) gets
                ' "000000" and becomes "00000043".
                Select Case tmpID.Length
                    Case 1
                        fmt = "0000000"
                    Case 2
                        fmt = "000000"
                    Case 3
                        fmt = "00000"
                    Case 4
                        fmt = "0000"
                    Case 5
                        fmt = "000"
                    Case 6
                        fmt = "00"
                    Case 7
                        fmt = "0"
                    Case 8
                        fmt = ""
                End Select
                tmpID = tmpID.Insert(0, fmt)
            End If
        End If

        ' The generated code is only shown in the box; nothing is written to the table until
        ' btnSimpan is clicked.
        txtKode.Text = tmpID
        Public_Var.SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Looks up the typed code and reads the row's columns at positions 1, 2 and 3 into the name,
    ''' address and phone boxes.
    ''' </summary>
    Public Sub CEK_Dokter()
        Dim cmd As New SqlCommand()
        With cmd
            .Connection = Public_Var.SQL_Conn.Open()
            .CommandText = "Select * From Dokter WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKode.Text)
        End With
        Try
            Public_Var.Reader = cmd.ExecuteReader
            If Public_Var.Reader.Read Then
                txtNama.Text = Public_Var.Reader.GetValue(1)
                txtAlamat.Text = Public_Var.Reader.GetValue(2)
                txtTelp.Text = Public_Var.Reader.GetValue(3)
                ' A found row switches the form to update mode and locks the code box, so the key
                ' used in the WHERE clause cannot be edited.
                btnSimpan.Text = "Update"
                txtKode.Enabled = False
            Else
                ' No row found: the other boxes keep their contents and saving will run an INSERT.
                btnSimpan.Text = "Simpan"
                txtNama.Select()
            End If
            Public_Var.SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            Public_Var.SQL_Conn.Close()
        End Try

        ' The buttons are enabled on every path, including after an error, because the Try/Catch
        ' does not return.
        btnSimpan.Enabled = True
        btnHapus.Enabled = True
        txtNama.Select()
    End Sub
    Public Sub UPDATE_Dokter()
        ' Both statements built in btnSimpan_Click use the same four parameter names, so one
        ' parameter set serves insert and update.
        Public_Var.cmdDokter = New SqlCommand

        With Public_Var.cmdDokter
            .Connection = Public_Var.SQL_Conn.Open()
            .CommandText = SQLDokter
            .Parameters.Clear()
            .Parameters.AddWithValue("@Kode", txtKode.Text)
            .Parameters.AddWithValue("@Nama", txtNama.Text)
            .Parameters.AddWithValue("@Alamat", txtAlamat.Text)
            .Parameters.AddWithValue("@Telepon", txtTelp.Text)
            ' Reset before executing so that an exception leaves Saved False.
            Saved = False
            Try
                .ExecuteNonQuery()
                Saved = True
                MsgBox("Data Tersimpan", vbInformation)
                Public_Var.SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Public_Var.SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Deletes without asking; the confirmation and the related-row checks happen in
    ''' btnHapus_Click.
    ''' </summary>
    Public Sub DELETE_Dokter()
        Dim cmd As New SqlCommand()
        With cmd
            .Connection = Public_Var.SQL_Conn.Open
            .CommandText = "DELETE FROM Dokter WHERE Kode=@Kode"
            .Parameters.Clear()
            .Parameters.AddWithValue("@Kode", txtKode.Text)
        End With
        Try
            cmd.ExecuteNonQuery()
            Public_Var.SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Public_Var.SQL_Conn.Close()
        End Try
    End Sub
    Public Sub CLEAR_TEXT()
        txtKode.Text = ""
        txtNama.Text = ""
        txtAlamat.Text = ""
        txtTelp.Text = ""
    End Sub
    ''' <summary>
    ''' Sets Relation to True when at least one JualHead row refers to the current code.
    ''' </summary>
    Public Sub CEK_Jual()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = Public_Var.SQL_Conn.Open()
            .CommandText = "Select * From JualHead Where Dokter=@Dokter"
            .Parameters.AddWithValue("@Dokter", txtKode.Text)
        End With
        Try
            Public_Var.Reader = cmd.ExecuteReader
            If Public_Var.Reader.Read = True Then
                Relation = True
            Else
                Relation = False
            End If
            Public_Var.SQL_Conn.Close()
        Catch ex As Exception
            ' An error counts as "related", so a failed check blocks deletion rather than allowing
            ' it.
            Relation = True
            Public_Var.SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same check against Piutang, with the result in Relation2.
    ''' </summary>
    Public Sub CEK_Piutang()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = Public_Var.SQL_Conn.Open()
            .CommandText = "Select * From Piutang Where Dokter=@Dokter"
            .Parameters.AddWithValue("@Dokter", txtKode.Text)
        End With
        Try
            Public_Var.Reader = cmd.ExecuteReader
            If Public_Var.Reader.Read = True Then
                Relation2 = True
            Else
                Relation2 = False
            End If
            Public_Var.SQL_Conn.Close()
        Catch ex As Exception
            ' As in CEK_Jual, an error blocks deletion.
            Relation2 = True
            Public_Var.SQL_Conn.Close()
        End Try
    End Sub
    Private Sub txtKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode.KeyDown
        ' F5 opens the Find_Dokter search form inside the MDI parent; Enter runs the lookup for
        ' the typed code.
        If e.KeyCode = Keys.F5 Then
            With Find_Dokter
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        ElseIf e.KeyCode = Keys.Enter Then
            CEK_Dokter()
        End If
    End Sub

    Private Sub Dokter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The saved style index picks the form background; an index with no branch below keeps the
        ' designer color.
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
        FIRST_LOAD()
    End Sub

    Private Sub txtNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNama.KeyDown
        ' Enter advances focus only when the box is not empty, chaining name, address, phone and
        ' then the save button.
        If e.KeyCode = Keys.Enter And txtNama.Text <> "" Then
            txtAlamat.Select()
        End If
    End Sub

    Private Sub txtAlamat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlamat.KeyDown
        If e.KeyCode = Keys.Enter And txtAlamat.Text <> "" Then
            txtTelp.Select()
        End If
    End Sub

    Private Sub txtTelp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTelp.KeyDown
        If e.KeyCode = Keys.Enter And txtTelp.Text <> "" Then
            btnSimpan.Focus()
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' Name, address and phone are required; the code itself is not checked here.
        If txtNama.Text = "" Or txtAlamat.Text = "" Or txtTelp.Text = "" Then
            MsgBox("Data Belum Lengkap", MsgBoxStyle.Exclamation)
        Else
            ' The caption set by FIRST_LOAD or CEK_Dokter selects which statement UPDATE_Dokter
            ' will run.
            If btnSimpan.Text = "Update" Then
                SQLDokter = "UPDATE Dokter SET Kode=@Kode,Nama=@Nama,Alamat=@Alamat,Telepon=@Telepon WHERE Kode=@Kode"
            ElseIf btnSimpan.Text = "Simpan" Then
                SQLDokter = "INSERT INTO Dokter (Kode,Nama,Alamat,Telepon) VALUES (@Kode,@Nama,@Alamat,@Telepon)"
            End If
            UPDATE_Dokter()
            ' On failure the form is left as it is, so the user can correct the data and retry.
            If Not Saved Then Exit Sub
            If Form_Status = "From Sales" Then
                With Sales
                    ' Pushes the saved code into Sales and runs its own lookup before the search
                    ' form and this form are closed.
                    .txtKodeDokter.Text = txtKode.Text
                    .CEK_Dokter()
                End With
                Find_Dokter.btnClose.PerformClick()
                Me.Close()
            Else
                ' Resets for the next entry and refreshes Dokter_List by clicking its preview
                ' button.
                CLEAR_TEXT()
                FIRST_LOAD()
                Dokter_List.btnPreview.PerformClick()
            End If
        End If
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        CLEAR_TEXT()
        FIRST_LOAD()
        Dokter_List.btnPreview.PerformClick()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    Private Sub btnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHapus.Click
        Msg = MsgBox("Apakah Anda Yakin Akan Menghapus " & txtKode.Text & "  " & txtNama.Text & "?", MsgBoxStyle.YesNo, "Confirm")
        If Msg = vbYes Then
            ' Both checks must run before the test below, since each sets only its own flag.
            CEK_Jual()
            CEK_Piutang()
            If Relation = False And Relation2 = False Then
                DELETE_Dokter()
                CLEAR_TEXT()
                FIRST_LOAD()
                Dokter_List.btnPreview.PerformClick()
            Else
                MsgBox("Data Tidak dapat dihapus. Terdapat Transaksi Penjualan atau Penerimaan Hutang yang berhubungan dengan Dokter " & txtNama.Text & "", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        With Find_Dokter
            .MdiParent = MDI_Parent
            .Status = "Input Dokter"
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' A freshly generated code is normally absent, so CEK_Dokter leaves insert mode and
        ' enables the buttons.
        GET_NUM()
        CEK_Dokter()
    End Sub

    Private Sub txtSaldo_A_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
