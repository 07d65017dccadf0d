' Maintains supplier records through one form: it proposes the next eight-digit code, loads an
' existing supplier by code, inserts or updates the record, and deletes it only when no purchase
' or debt rows refer to it. Each database method opens the shared SQL_Conn and closes it on both
' the success and the error path, so calls never overlap. The Save button's caption carries the
' mode between steps: CEK_Supplier sets it to "Update" when the code exists and to "Simpan" when
' it does not. btnSimpan_Click then turns that caption into an INSERT or UPDATE. After a
' successful save, cancel or delete, the form is cleared and the Supplier_List preview button is
' clicked.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Public Class Supplier
    ''' <summary>
    ''' SQL statement that btnSimpan_Click chooses and UPDATE_Supplier executes, so it must be
    ''' assigned before UPDATE_Supplier runs.
    ''' </summary>
    Dim SQLSupplier As String
    ''' <summary>
    ''' Set by CEK_Beli and CEK_Hutang just before btnHapus_Click reads them; True in either one
    ''' blocks the delete.
    ''' </summary>
    Dim Relation, Relation2 As Boolean
    ''' <summary>
    ''' Reset at the start of each UPDATE_Supplier call and set only after ExecuteNonQuery succeeds,
    ''' so callers can tell a failed save from a good one.
    ''' </summary>
    Dim SupplierSaved As Boolean

    Public Sub GET_NUM()
        Dim Num, Num_Len As Integer
        Dim Num_Temp As String
        Dim count As Object
        Dim cmd As SqlCommand
        ' Takes the largest existing Kode; the next code is that value plus one, padded with
        ' leading zeros to eight digits.
        cmd = New SqlCommand("SELECT MAX([Kode]) AS MaxID FROM Supplier", Public_Var.SQL_Conn.Open)
        count = cmd.ExecuteScalar
        Dim st As String
        ' An empty table returns DBNull, which starts numbering at 00000001.
        If count Is DBNull.Value Then
            Num = 1
            st = "0000000" & Num.ToString
        ElseIf count = 0 Then
            Num = 1
            st = "0000000" & Num.ToString
        Else
            ' Example: a MaxID of 00000042 converts to 42, becomes 43, has two digits, so six
            ' zeros are prefixed, giving 00000043.
            st = CStr(count)
            Num = CInt(st.Remove(0, 0))
            Num = Num + 1
            st = Num.ToString
            Num_Len = st.Length
            If Num_Len = 1 Then
                Num_Temp = "0000000"
            ElseIf Num_Len = 2 Then
                Num_Temp = "000000"
            ElseIf Num_Len = 3 Then
                Num_Temp = "00000"
            ElseIf Num_Len = 4 Then
                Num_Temp = "0000"
            ElseIf Num_Len = 5 Then
                Num_Temp = "000"
            ElseIf Num_Len = 6 Then
                Num_Temp = "00"
            ElseIf Num_Len = 7 Then
                Num_Temp = "0"
            ElseIf Num_Len = 8 Then
                Num_Temp = ""
            End If
            st = st.Insert(0, Num_Temp)
        End If
        txtKode.Text = st
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Resets the form to entry mode: the code box is editable and focused, and Save and Delete
    ''' stay disabled until CEK_Supplier has run.
    ''' </summary>
    Public Sub FIRST_LOAD()
        txtKode.Enabled = True
        txtKode.Select()
        btnSimpan.Text = ("simpan")
        btnSimpan.Enabled = False
        btnHapus.Enabled = False
    End Sub

    ''' <summary>
    ''' Looks up txtKode in Supplier_Detail and fills the fields by column position 1 to 4, so those
    ''' columns must stay in that order.
    ''' </summary>
    Public Sub CEK_Supplier()
        Dim cmdCUSTOMER As New SqlCommand
        With cmdCUSTOMER
            .Connection = SQL_Conn.Open()
            .CommandText = "Select * From Supplier_Detail WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKode.Text)
        End With
        Try
            Reader = cmdCUSTOMER.ExecuteReader()
            If Reader.Read = True Then
                txtNama.Text = Reader.GetValue(1)
                txtAlamat.Text = Reader.GetValue(2)
                txtTelp.Text = Reader.GetValue(3)
                ' The opening balance is shown grouped with no decimals, for example 1500000 as
                ' 1,500,000.
                txtSaldo_A.Text = Format(CDec(Reader.GetValue(4)), "###,##0")

                btnSimpan.Text = "Update"
                ' Locking the code while editing keeps the WHERE Kode=@Kode of the later UPDATE
                ' pointing at the loaded row.
                txtKode.Enabled = False
            Else
                btnSimpan.Text = "Simpan"
                txtNama.Select()
            End If
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
        ' Save and Delete are enabled whether or not a row was found, and also after a query
        ' error.
        btnSimpan.Enabled = True
        btnHapus.Enabled = True
        txtNama.Select()
    End Sub

    Public Sub UPDATE_Supplier()
        SupplierSaved = False
        cmdSupplier = New SqlCommand
        With cmdSupplier
            .Connection = SQL_Conn.Open()
            Try
                .CommandText = SQLSupplier
                .Parameters.Clear()
                .Parameters.AddWithValue("@Kode", txtKode.Text)
                .Parameters.AddWithValue("@Nama", txtNama.Text)
                .Parameters.AddWithValue("@Alamat", txtAlamat.Text)
                .Parameters.AddWithValue("@Telepon", txtTelp.Text)
                ' Convert.ToDecimal accepts the grouped text produced by the ###,##0 format under
                ' the current culture, so 1,500,000 is saved as 1500000; text it cannot parse
                ' throws, which the Catch reports, and SupplierSaved stays False.
                .Parameters.AddWithValue("@Saldo_A", Convert.ToDecimal(txtSaldo_A.Text))
                .ExecuteNonQuery()
                SupplierSaved = True
                MsgBox("Data Tersimpan", MsgBoxStyle.Information)
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Removes the Supplier row for the current code; btnHapus_Click calls this only after both
    ''' relation checks come back clear.
    ''' </summary>
    Public Sub DELETE_Supplier()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Supplier WHERE Kode=@Kode"
            .Parameters.Clear()
            .Parameters.AddWithValue("@Kode", txtKode.Text)
        End With
        Try
            cmd.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try

    End Sub

    Public Sub CLEAR_TEXT()
        txtKode.Text = ""
        txtNama.Text = ""
        txtAlamat.Text = ""
        txtTelp.Text = ""
        txtSaldo_A.Text = ""
    End Sub

    ''' <summary>
    ''' Checks BeliHead for purchase headers that reference the current supplier code.
    ''' </summary>
    Public Sub CEK_Beli()
        Dim cmdBeli As New SqlCommand
        With cmdBeli
            .Connection = Public_Var.SQL_Conn.Open()
            .CommandText = "Select * From BeliHead Where Supplier=@Kode"
            .Parameters.AddWithValue("@Kode", txtKode.Text)
        End With
        Try
            Public_Var.Reader = cmdBeli.ExecuteReader()
            ' Any purchase header row for this supplier blocks deletion. If the query throws,
            ' Relation is set, which also blocks deletion.
            If Public_Var.Reader.Read Then Relation = True Else Relation = False
            Public_Var.SQL_Conn.Close()
        Catch ex As Exception
            Relation = True
            Public_Var.SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Checks Hutang for debt rows that reference the current supplier code.
    ''' </summary>
    Public Sub CEK_Hutang()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = Public_Var.SQL_Conn.Open()
            .CommandText = "Select * From Hutang Where Supplier=@Kode"
            .Parameters.AddWithValue("@Kode", txtKode.Text)
        End With
        Try
            Public_Var.Reader = cmd.ExecuteReader()
            ' Any debt row for this supplier blocks deletion. If the query throws, Relation2 is
            ' set, which also blocks deletion.
            If Public_Var.Reader.Read Then Relation2 = True Else Relation2 = False
            Public_Var.SQL_Conn.Close()
        Catch ex As Exception
            Relation2 = True
            Public_Var.SQL_Conn.Close()
        End Try
    End Sub

    Private Sub txtKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode.KeyDown
        ' F5 opens the Find_Supplier form with this status text, and Enter looks up the typed
        ' code.
        If e.KeyCode = Keys.F5 Then
            With Find_Supplier
                .MdiParent = MDI_Parent
                .Status = "Input Supplier"
                .Show()
                .Focus()
            End With
        ElseIf e.KeyCode = Keys.Enter Then
            CEK_Supplier()
        End If
    End Sub

    Private Sub Supplier_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the form inside the MDI area below the ribbon and above the status strip, with a
        ' 30-pixel margin; for example, a parent 800 tall with a 150 ribbon and a 22 status strip
        ' caps the height at 598.
        If Me.Size.Height <= MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then

        Else
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If


        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each style number from 0 to 9 picks its own back color; any other number leaves the
        ' designer color.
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

        ' Only "Green Doted" tiles its image, and the other named themes stretch theirs; an
        ' unlisted theme name leaves the background image unchanged.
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
        FIRST_LOAD()
    End Sub

    Private Sub txtNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNama.KeyDown
        ' Enter moves on to the next field only when the current one is not empty, so the fields
        ' are filled in order.
        If e.KeyCode = Keys.Enter And txtNama.Text <> ("") Then
            txtAlamat.Select()
        End If
    End Sub

    Private Sub txtAlamat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlamat.KeyDown
        If e.KeyCode = Keys.Enter And txtAlamat.Text <> ("") Then
            txtTelp.Select()
        End If
    End Sub

    Private Sub txtTelp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTelp.KeyDown
        If e.KeyCode = Keys.Enter And txtTelp.Text <> ("") Then
            txtSaldo_A.Select()
        End If
    End Sub

    Private Sub txtSaldo_A_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaldo_A.KeyDown
        If e.KeyCode = Keys.Enter And txtSaldo_A.Text <> ("") Then
            ' Reformats the typed amount with grouping before focus moves to Save; CDec throws on
            ' text such as a second period.
            txtSaldo_A.Text = Format(CDec(txtSaldo_A.Text), "###,##0")
            btnSimpan.Focus()
        End If
    End Sub

    Private Sub txtSaldo_A_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSaldo_A.KeyPress
        ' Only digits, the period and Backspace (character code 8) are let through; any other key
        ' is blanked.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' All four text fields are required; the code box is not checked here.
        If txtNama.Text = ("") Or txtAlamat.Text = ("") Or txtTelp.Text = ("") Or txtSaldo_A.Text = "" Then
            MsgBox("Data Belum Lengkap", MsgBoxStyle.Exclamation)
        Else
            ' The caption left by CEK_Supplier decides whether the record is updated in place or
            ' inserted as new.
            If btnSimpan.Text = "Update" Then
                SQLSupplier = "UPDATE Supplier SET Kode=@Kode,Nama=@Nama,Alamat=@Alamat,Telepon=@Telepon,SaldoAwal=@Saldo_A WHERE Kode=@Kode"
            ElseIf btnSimpan.Text = "Simpan" Then
                SQLSupplier = "INSERT INTO Supplier (Kode,Nama,Alamat,Telepon,SaldoAwal) VALUES (@Kode,@Nama,@Alamat,@Telepon,@Saldo_A)"
            End If
            UPDATE_Supplier()
            ' The form is cleared only after a successful save, so a failed save keeps the typed
            ' data for another try.
            If SupplierSaved Then
                CLEAR_TEXT()
                FIRST_LOAD()
                Supplier_List.btnPreview.PerformClick()
            End If
        End If
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        CLEAR_TEXT()
        FIRST_LOAD()
        Supplier_List.btnPreview.PerformClick()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    Private Sub btnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHapus.Click
        ' The confirmation is asked first, and both relation checks then run whatever the answer
        ' is.
        Msg = MsgBox("Apakah Anda Yakin Akan Menghapus " & txtKode.Text & "  " & txtNama.Text & "?", MsgBoxStyle.YesNo, "Confirm")
        CEK_Beli()
        CEK_Hutang()
        If Msg = MsgBoxResult.Yes Then
            If Relation = False And Relation2 = False Then
                DELETE_Supplier()
                CLEAR_TEXT()
                FIRST_LOAD()
                Supplier_List.btnPreview.PerformClick()
            Else

                MsgBox("Data Tidak dapat dihapus. Terdapat Transaksi Pembelian atau Pembayaran Hutang yang berhubungan dengan Supplier " & txtNama.Text & "", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        With Find_Supplier
            .MdiParent = MDI_Parent
            .Status = "Input Supplier"
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Proposes the next free code and then runs the lookup on it, which normally finds nothing
        ' and leaves the form in insert mode with the name field focused.
        GET_NUM()
        CEK_Supplier()
    End Sub

End Class
