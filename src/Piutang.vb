' Records a customer's payment against a receivable. The form finds a customer and works out the
' balance before and after the payment, then saves a Piutang row and, when Auto_Journal is on, a
' two-line journal entry. On load it styles the window, fills the account combo and, for Status
' "New", proposes an invoice number and a journal number. Key handlers move the user from customer
' code to payment to note to the save button, and only HITUNG enables saving. Saldo_A, Bayar and
' Saldo carry values between the handlers and the save, and each database method opens SQL_Conn
' itself and closes it before returning normally.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar

Public Class Piutang
    ''' <summary>
    ''' Command reused by INS_NUM and UPDATE_Piutang; each of them replaces it with a new SqlCommand
    ''' before use.
    ''' </summary>
    Dim cmdPiutang As SqlCommand
    ''' <summary>
    ''' Compared against "New" and "Edit"; any other value skips both the numbering in FIRST_Load
    ''' and the balance branches in CEK_Customer.
    ''' </summary>
    Public Status As String

    ''' <summary>
    ''' Balance before this payment: the customer's Saldo in New mode, or Saldo + Bayar as rebuilt
    ''' by HITUNG_Saldo_A in Edit mode.
    ''' </summary>
    Private Saldo_A As Double
    Private Bayar As Double
    ''' <summary>
    ''' Balance after the payment, Saldo_A - Bayar; it goes negative when an overpayment is accepted
    ''' in HITUNG.
    ''' </summary>
    Private Saldo As Double
    ''' <summary>
    ''' Set by INS_NUM and by the two detail inserts when they fail, reset at the start of each
    ''' save, and checked before UPDATE_Piutang runs.
    ''' </summary>
    Private Gagal_Simpan As Boolean

    ''' <summary>
    ''' Save stays disabled until HITUNG has run, so a record can't be saved before a payment has
    ''' been entered.
    ''' </summary>
    Public Sub FIRST_Load()
        btnSimpan.Enabled = False
        txtKode_S.Select()

        If Status = "New" Then
            GET_NUM()
            GET_NUM_JURNAL()
        End If
    End Sub

    Sub GET_NUM()
        Dim MaxID As Integer
        Dim AddZero As String

        ' Looks up the highest invoice number for this terminal whose date part is today's date,
        ' not the date in dtTanggal.
        Dim cmdGetNum As New SqlCommand("SELECT MAX([NoFaktur]) AS MaxID FROM Piutang" & " " & _
                             "WHERE NoFaktur LIKE @NoFaktur", SQL_Conn.Open)
        cmdGetNum.Parameters.AddWithValue("@NoFaktur", "P" & My.Settings.Terminal_ID & "" & Format(Today, "yyMMdd") & "%")
        'Ekseskusi Query
        Dim intCount As Object = cmdGetNum.ExecuteScalar()

        If intCount Is DBNull.Value Then
            MaxID = 1
            AddZero = 1
        Else
            ' Drops the first 9 characters and keeps the running number; that assumes "P" +
            ' terminal ID + yyMMdd is 9 characters long, as with a two-character terminal ID. For
            ' example, a stored number ending in "007" gives 7 + 1 = 8.
            MaxID = CInt(intCount.Remove(0, 9)) + 1
            AddZero = MaxID.ToString

        End If

        Dim StringLen As Integer = AddZero.Length

        Dim strNumNota As String
        ' Pads the running number to three digits: 8 becomes "008", 42 becomes "042", and 123
        ' stays as it is. At 1000 or more no branch matches, so strNumNota stays Nothing and joins
        ' as an empty string.
        If StringLen = 1 Then
            strNumNota = "00"
        ElseIf StringLen = 2 Then
            strNumNota = "0"
        ElseIf StringLen = 3 Then
            strNumNota = ""
        End If

        Dim NumNota As String = _
        "P" & My.Settings.Terminal_ID & "" & Format(Date.Today, "yyMMdd") & "" & strNumNota & MaxID.ToString()


        txtNoFak.Text = NumNota

        SQL_Conn.Close()

    End Sub

    ''' <summary>
    ''' Reserves the invoice number by inserting a row that holds only NoFaktur; UPDATE_Piutang
    ''' fills in the other columns later. A failure sets Gagal_Simpan so that the save stops.
    ''' </summary>
    Public Sub INS_NUM()
        cmdPiutang = New SqlCommand
        With cmdPiutang
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Piutang (NoFaktur) VALUES(@NoFaktur)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            'Exekusi query
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
                Gagal_Simpan = True
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Fills the shared dsCustomer/dtCustomer from whatever query CEK_Customer has put in
    ''' strSQLCustomer, passing the code typed in txtKode_S. Clearing the dataset first stops rows
    ''' from an earlier lookup from piling up.
    ''' </summary>
    Public Sub SELECT_Customer()

        Try
            cmdCustomer = New SqlCommand
            cmdCustomer.Connection = SQL_Conn.Open
            cmdCustomer.CommandType = CommandType.Text
            cmdCustomer.CommandText = strSQLCustomer
            cmdCustomer.Parameters.AddWithValue("@Kode", txtKode_S.Text)
            daCustomer = New SqlDataAdapter(cmdCustomer)
            dsCustomer.Clear()
            daCustomer.Fill(dsCustomer, "MDT_Customer")
            SQL_Conn.Close()
            dtCustomer = dsCustomer.Tables("MDT_Customer")

        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub CEK_Customer()
        strSQLCustomer = "Select * From Customer_Detail WHERE Kode=@Kode"
        Call SELECT_Customer()
        ' A matching customer binds the name. The balance goes into txtSaldo_A for a new payment,
        ' or into txtSaldo for an edit, where the stored balance already has the payment taken
        ' off.
        If dtCustomer.Rows.Count > 0 Then
            txtNama_S.DataBindings.Clear()
            txtNama_S.DataBindings.Add("Text", dtCustomer, "Nama")
            If Status = "New" Then
                txtSaldo_A.DataBindings.Clear()
                txtSaldo_A.DataBindings.Add("Text", dtCustomer, "Saldo")
                ' Reformats the bound value with thousands separators and parses it back, so
                ' Saldo_A holds the plain number.
                txtSaldo_A.Text = Format(CDec(txtSaldo_A.Text), "###,##0")
                Saldo_A = CDbl(txtSaldo_A.Text)
                txtBayar.Focus()
            ElseIf Status = "Edit" Then
                txtSaldo.DataBindings.Clear()
                txtSaldo.DataBindings.Add("Text", dtCustomer, "Saldo")
                txtSaldo.Text = Format(CDec(txtSaldo.Text), "###,##0")
                Saldo = CDbl(txtSaldo.Text)
                txtBayar.Focus()
            End If
        Else

            Msg = MsgBox("Customer dengan kode " & txtKode_S.Text & " Tidak ditemukan. Masukkan kembali kode Customer atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKode_S.SelectAll()

        End If
    End Sub

    Public Sub HITUNG()
        ' For example, Saldo_A 500,000 and Bayar 600,000 lead to the prompt. OK keeps Bayar and
        ' sets Saldo to -100,000. Cancel caps Bayar at 500,000, which makes Saldo 0.
        If Saldo_A >= Bayar Then
            Saldo = Saldo_A - Bayar
            txtSaldo.Text = Format(CDec(Saldo), "###,##0")

        Else
            Msg = MsgBox("Pembayaran Lebih Besar Dari Piutang. Apakah Akan Dilanjutkan..??", vbOKCancel, "Conmfirm")

            If Msg = vbOK Then
                Saldo = Saldo_A - Bayar
                txtBayar.Text = Format(CDec(Bayar), "###,##0")
                txtSaldo.Text = Format(CDec(Saldo), "###,##0")
            Else
                Bayar = Saldo_A
                Saldo = Saldo_A - Bayar
                txtBayar.Text = Format(CDec(Bayar), "###,##0")
                txtSaldo.Text = Format(CDec(Saldo), "###,##0")
            End If


        End If
        btnSimpan.Enabled = True
        btnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' Edit mode only: rebuilds the balance before payment from the displayed remaining balance and
    ''' payment. Both text boxes must hold values that convert to Double in the current culture.
    ''' </summary>
    Public Sub HITUNG_Saldo_A()
        Saldo = txtSaldo.Text
        Bayar = txtBayar.Text
        Saldo_A = Saldo + Bayar
        txtSaldo_A.Text = Format(CDec(Saldo_A), "###,##0")
    End Sub

    ''' <summary>
    ''' Writes the payment details into the row that INS_NUM reserved, matched by NoFaktur. A
    ''' failure here shows a message but does not set Gagal_Simpan.
    ''' </summary>
    Public Sub UPDATE_Piutang()
        cmdPiutang = New SqlCommand
        With cmdPiutang
            .Connection = SQL_Conn.Open
            .CommandText = "Update Piutang Set TglFaktur=@TglFaktur, Customer=@Customer, Bayar=@Bayar,Keterangan=@Ket,Jurnal_ID=@Jurnal_ID,ID_Penjualan=@ID_Penjualan WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@TglFaktur", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Customer", txtKode_S.Text)
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Ket", txtKet.Text)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            ' ID_Penjualan is always stored as the literal "Random".
            .Parameters.AddWithValue("@ID_Penjualan", "Random")
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)

            'Exekusi query
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Only the text is cleared; dtTanggal keeps its value, and btnSimpan_Click then passes it on
    ''' to Piutang_List.
    ''' </summary>
    Sub CLEAR_TEXT()
        txtNoFak.Text = ""
        txtKode_S.Text = ""
        txtNama_S.Text = ""
        txtSaldo_A.Text = ""
        txtBayar.Text = ""
        txtSaldo.Text = ""
        txtKet.Text = ""
        txtJurnal_ID.Text = ""
    End Sub

    ''' <summary>
    ''' Removes the bindings that CEK_Customer added, so the boxes no longer follow dtCustomer.
    ''' </summary>
    Sub CLEAR_BINDING()
        txtNama_S.DataBindings.Clear()
        txtSaldo_A.DataBindings.Clear()
        txtSaldo.DataBindings.Clear()
    End Sub

    ''' <summary>
    ''' Loads the accounts flagged CF=1 into cboAkun and preselects the account held in
    ''' MDI_Parent.Kas.
    ''' </summary>
    Public Sub SELECT_Akun()
        Try
            cmdAkun = New SqlCommand
            cmdAkun.Connection = SQL_Conn.Open
            cmdAkun.CommandType = CommandType.Text
            cmdAkun.CommandText = "Select * From Akun_Daftar Where CF=1"
            daAkun = New SqlDataAdapter(cmdAkun)
            dsAkun.Clear()
            daAkun.Fill(dsAkun, "MDT_Akun")
            SQL_Conn.Close()
            dtAkun = dsAkun.Tables("MDT_Akun")

        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try

        ' Binding the combo can fire cboAkun_SelectedIndexChanged, which runs its own query while
        ' this method has already closed the connection.
        With cboAkun
            .DataSource = dsAkun.Tables("MDT_Akun")
            .DisplayMember = "NamaAkun"
            .ValueMember = "KodeAkun"
            .SelectedValue = MDI_Parent.Kas
        End With
        ' Mono raises no SelectedIndexChanged for the binding above, which fills txtNokun on .NET.
        txtNokun.Text = cboAkun.SelectedValue & ""
    End Sub

    ''' <summary>
    ''' Journal numbers are yyMMdd from dtTanggal followed by a running number that starts at 1001
    ''' each day.
    ''' </summary>
    Sub GET_NUM_JURNAL()
        Dim MaxID As Integer

        Dim cmdGetNum As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE @No_Trx", SQL_Conn.Open)
        cmdGetNum.Parameters.AddWithValue("@No_Trx", "%" & Format(dtTanggal.Value, "yyMMdd") & "%")
        Dim intCount As Object = cmdGetNum.ExecuteScalar()

        Dim NumJurnal As String
        If intCount Is DBNull.Value Then
            MaxID = 1001
        Else
            NumJurnal = CStr(intCount)
            ' Drops the 6 date digits and adds one; for example, a date prefix followed by "1001"
            ' becomes a number ending in "1002".
            MaxID = CInt(NumJurnal.Remove(0, 6)) + 1
        End If

        NumJurnal = Format(dtTanggal.Value, "yyMMdd") & MaxID.ToString()

        txtJurnal_ID.Text = NumJurnal

        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Inserts a head row that holds only the journal number; UPDATE_HEAD_JURNAL then fills in the
    ''' date, type and amount. A failure here does not set Gagal_Simpan.
    ''' </summary>
    Public Sub INS_NUM_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            'Exekusi query
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    Public Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Jurnal_Head SET No_Trx=@No_Trx,Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            ' The head amount equals the payment, which matches the single debit and the single
            ' credit written by the two detail inserts.
            .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(txtBayar.Text))
            'Exekusi query
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    Public Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            'Exekusi query
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Deletes every detail line of the journal, so the two inserts that follow in btnSimpan_Click
    ''' replace the lines instead of adding more.
    ''' </summary>
    Public Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            'Exekusi query
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    Public Sub INS_JURNAL_DETAIL_Kas()
        Dim cmdDetail As New SqlCommand
        With cmdDetail
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penerimaan Piutang No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            'Exekusi query
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Gagal_Simpan = True
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Public Sub INS_JURNAL_DETAIL_Piutang()
        Dim cmdDetail As New SqlCommand
        With cmdDetail
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Piutang)
            .Parameters.AddWithValue("@NamaAkun", "Piutang Dagang")
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Keterangan", "Penerimaan Piutang No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            'Exekusi query
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Gagal_Simpan = True
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Private Sub txtKode_S_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode_S.KeyDown
        ' F5 opens the customer search with Status "Piutang". Enter looks up the typed code and,
        ' when editing, rebuilds Saldo_A from the displayed values.
        If e.KeyCode = Keys.F5 Then
            With Find_Customer
                .Status = "Piutang"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        ElseIf e.KeyCode = Keys.Enter Then
            CEK_Customer()

            If Status = "Edit" Then
                HITUNG_Saldo_A()
            End If
        End If
    End Sub


    Private Sub Piutang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shrinks the form so it fits inside the MDI parent below the ribbon and above the status
        ' strip, with 30 pixels to spare.
        If Me.Size.Height > (MDI_Parent.Height - (MDI_Parent.ribbonControl.Height) - MDI_Parent.StatusStrip.Height - 30) Then
            Me.Size = New System.Drawing.Size(Me.Width, (MDI_Parent.Height - (MDI_Parent.ribbonControl.Height) - MDI_Parent.StatusStrip.Height - 30))
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Picks a back colour for style indexes 0 to 9; any other index leaves the default colour.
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

        ' Sets a background image by theme name; a name that matches none of these leaves the
        ' image unchanged.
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

        ' The account combo is filled before FIRST_Load sets focus and numbers.
        SELECT_Akun()
        FIRST_Load()
    End Sub

    Private Sub txtBayar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBayar.KeyDown
        If e.KeyCode = Keys.Enter And txtBayar.Text <> "" Then
            ' NumberStyles.Any accepts text that is already formatted with thousands separators.
            ' Text that won't parse is selected for retyping and HITUNG does not run.
            If Not Double.TryParse(txtBayar.Text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, Bayar) Then
                txtBayar.SelectAll()
                Exit Sub
            End If
            txtBayar.Text = Format(CDec(Bayar), "###,##0")

            HITUNG()
            txtKet.Select()

        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' The cash drawer opens before any database work, so it opens even when the save fails.
        If My.Settings.Printer_Name <> "No Printer" And My.Settings.Drawer = True Then
            Call mdlprint.OpenCashdrawer()
        End If

        Gagal_Simpan = False
        ' A button labelled "Simpan" means a new record. The invoice row is reserved first, and
        ' the method stops if that insert failed.
        If btnSimpan.Text = "Simpan" Then
            INS_NUM()
            If Gagal_Simpan Then Exit Sub

            If My.Settings.Auto_Journal = True Then
                INS_NUM_JURNAL()
                UPDATE_HEAD_JURNAL()
                INS_JURNAL_DETAIL_Kas()
                INS_JURNAL_DETAIL_Piutang()
            End If
        End If

        ' This block runs for new and edited records alike. For a new record it deletes the detail
        ' lines just inserted above and writes them again, which still leaves exactly one pair.
        If My.Settings.Auto_Journal = True Then
            UPDATE_HEAD_JURNAL()

            DELETE_DETAIL_JURNAL()
            INS_JURNAL_DETAIL_Kas()
            INS_JURNAL_DETAIL_Piutang()
        End If

        ' A failed detail insert stops the save before UPDATE_Piutang, so the reserved invoice row
        ' keeps only its number.
        If Gagal_Simpan Then Exit Sub
        UPDATE_Piutang()

        CLEAR_TEXT()
        ' Resetting to "New" and calling FIRST_Load disables save again and proposes fresh numbers
        ' for the next payment.
        Status = "New"
        Call FIRST_Load()

        MsgBox("Data Tersimpan", vbInformation)

        ' Makes the list's end date the saved date before refreshing, so the new record falls
        ' inside the list's range.
        Piutang_List.dtSampai.Value = dtTanggal.Value
        Piutang_List.btnRefresh.PerformClick()

    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        CLEAR_BINDING()
        Me.Close()
        Piutang_List.btnRefresh.PerformClick()
    End Sub

    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKode_S.Select()
        End If
    End Sub

    ''' <summary>
    ''' In New mode a date change renumbers both: the journal number follows the new date, while the
    ''' invoice number still uses today's date.
    ''' </summary>
    Private Sub dtTanggal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtTanggal.ValueChanged
        If Status = "New" Then
            GET_NUM()
            GET_NUM_JURNAL()
        End If
    End Sub

    Private Sub txtKet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKet.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' An empty note is saved as "-".
            If txtKet.Text = "" Then
                txtKet.Text = "-"
            End If

            btnSimpan.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Looks up the chosen account by its display name and copies the fourth column of Akun_Daftar
    ''' into txtNokun. If several rows share the name, the last row read wins.
    ''' </summary>
    Private Sub cboAkun_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAkun.SelectedIndexChanged
        Dim cmdkas As New SqlCommand
        'Cari No Kas
        With cmdkas
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Akun_Daftar WHERE NamaAkun=@NamaAkun"
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
        End With
        Try
            Reader = cmdkas.ExecuteReader()
            Do While Reader.Read()
                txtNokun.Text = CStr(Reader.GetValue(3))
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Sends focus to the payment once the user commits to an account.
    ''' </summary>
    Private Sub cboAkun_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAkun.SelectionChangeCommitted
        txtBayar.Select()
    End Sub

    Private Sub cboAkun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAkun.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtBayar.Select()
        End If
    End Sub

    ''' <summary>
    ''' Does the same as pressing F5 in the customer code box.
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Customer
            .Status = "Piutang"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
