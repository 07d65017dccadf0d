' Records a customer's payment against a sales invoice, keeping the receivable record, the
' invoice's outstanding amount and, when Auto_Journal is on, a two-line journal in step. On load,
' accounts are bound and then either new invoice and journal numbers are drawn from the date (New)
' or the earlier balance is rebuilt from the shown figures (edit). The customer lookup, invoice
' read and nominal entry fill the shared fields Saldo_A, Sisa_Awal, Bayar, Saldo and Sisa_Faktur,
' which HITUNG combines and the save methods write out. Every database method opens SQL_Conn
' itself and closes it when finished, so each call stands alone.
Imports System.Data.SqlClient

Public Class Piutang_Faktur
    ''' <summary>
    ''' Shared by INS_NUM and UPDATE_Piutang; each of them replaces it with a new command.
    ''' </summary>
    Dim cmdPiutang As SqlCommand
    ''' <summary>
    ''' Any value other than "New" takes the recompute path in FIRST_Load, while CEK_Customer only
    ''' acts on "New" or "Edit".
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Customer balance before this payment; HITUNG subtracts Bayar from it.
    ''' </summary>
    Dim Saldo_A As Double
    ''' <summary>
    ''' Invoice remainder before this payment, set by CEK_Jual; HITUNG caps Bayar at this value.
    ''' </summary>
    Public Sisa_Awal As Double
    ''' <summary>
    ''' Invoice remainder after this payment; UPDATE_Jual_Head stores it and marks the invoice paid
    ''' when it is zero or less.
    ''' </summary>
    Dim Sisa_Faktur As Double
    Dim Bayar As Double
    ''' <summary>
    ''' Customer balance after this payment, shown in txtSaldo.
    ''' </summary>
    Dim Saldo As Double
    ''' <summary>
    ''' Set by INS_NUM so btnSimpan_Click can stop before any update runs on a row that was never
    ''' inserted.
    ''' </summary>
    Private Gagal_Simpan As Boolean

    ''' <summary>
    ''' Save stays disabled until HITUNG has run, so nothing is stored before the figures are
    ''' computed.
    ''' </summary>
    Public Sub FIRST_Load()
        btnSimpan.Enabled = False
        txtKode_C.Select()

        If Status = "New" Then
            GET_NUM()
            GET_NUM_JURNAL()
        Else
            CEK_Customer()
            HITUNG_Saldo_A()
            HITUNG()
        End If
    End Sub

    ''' <summary>
    ''' Builds the next invoice number as the yyyyMMdd date plus a counter. If the largest match is
    ''' the date prefix followed by 1005, Remove(0, 8) leaves "1005" and the new number is the
    ''' prefix followed by 1006; the first number for a date gets 1001.
    ''' </summary>
    Public Sub GET_NUM()
        Dim MaxID As Integer
        Dim Obj As New SqlCommand("SELECT MAX([NoFaktur]) AS MaxID FROM Piutang WHERE NoFaktur LIKE '%" & Format(dtTanggal.Value, "yyyyMMdd") & "%'", SQL_Conn.Open)
        Dim maxField As Object = Obj.ExecuteScalar
        Dim ID_Terakhir As String

        ' MAX over no matching rows returns NULL, which ExecuteScalar gives back as DBNull.
        If maxField Is DBNull.Value Then
            MaxID = 1001
        Else
            ID_Terakhir = maxField
            MaxID = CInt(ID_Terakhir.Remove(0, 8))
            MaxID = MaxID + 1
        End If
        ID_Terakhir = Format(dtTanggal.Value, "yyyyMMdd") & (MaxID).ToString
        txtNoFak.Text = ID_Terakhir

        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reserves the number by inserting a row that holds only NoFaktur; UPDATE_Piutang fills in the
    ''' remaining columns afterwards.
    ''' </summary>
    Public Sub INS_NUM()
        cmdPiutang = New SqlCommand
        With cmdPiutang
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Piutang (NoFaktur) VALUES(@NoFaktur)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            ' Reset before each attempt so a failure on an earlier save does not block this one.
            Gagal_Simpan = False
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                Gagal_Simpan = True
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Runs whatever query the caller put in strSQLCustomer; the DataSet is cleared first so rows
    ''' from an earlier lookup do not stay in MDT_Customer.
    ''' </summary>
    Public Sub SELECT_Customer()
        Try
            cmdCustomer = New SqlCommand
            cmdCustomer.Connection = SQL_Conn.Open
            cmdCustomer.CommandType = CommandType.Text
            cmdCustomer.CommandText = strSQLCustomer
            daCustomer = New SqlDataAdapter(cmdCustomer)
            dsCustomer.Clear()
            daCustomer.Fill(dsCustomer, "MDT_Customer")
            SQL_Conn.Close()
            ' Only reached on success; if the fill throws, dtCustomer keeps the table from the
            ' previous lookup.
            dtCustomer = dsCustomer.Tables("MDT_Customer")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Doubling each quote keeps an apostrophe in the code inside the string literal. For New, the
    ''' stored balance is taken as the balance before payment; for Edit, it is the balance after
    ''' payment, which HITUNG_Saldo_A later adds the nominal back to.
    ''' </summary>
    Public Sub CEK_Customer()
        strSQLCustomer = "Select * From Customer_Detail WHERE Kode='" & Replace(txtKode_C.Text, "'", "''") & "'"
        SELECT_Customer()
        If dtCustomer.Rows.Count > 0 Then
            txtNama_C.DataBindings.Clear()
            txtNama_C.DataBindings.Add("Text", dtCustomer, "Nama")
            If Status = "New" Then
                txtSaldo_A.DataBindings.Clear()
                txtSaldo_A.DataBindings.Add("Text", dtCustomer, "Saldo")
                ' Formatting with "###,##0" groups thousands and drops decimals, so 1500000.4
                ' shows as 1,500,000, and Saldo_A is read back from that rounded text.
                txtSaldo_A.Text = Format(CDec(txtSaldo_A.Text), "###,##0")
                Saldo_A = CDbl(txtSaldo_A.Text)
            ElseIf Status = "Edit" Then
                txtSaldo.DataBindings.Clear()
                txtSaldo.DataBindings.Add("Text", dtCustomer, "Saldo")
                txtSaldo.Text = Format(CDec(txtSaldo.Text), "###,##0")
                Saldo = CDbl(txtSaldo.Text)

            End If
            btnCari.Focus()
        Else
            ' SelectAll lets the user type a new code straight over the one that failed.
            Msg = MsgBox("Customer dengan kode " & txtKode_C.Text & " Tidak ditemukan. Masukkan kembali kode Customer atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKode_C.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Applies Bayar to both running figures. With Saldo_A 5,000,000, Sisa_Awal 2,000,000 and Bayar
    ''' 500,000 the result is Saldo 4,500,000 and Sisa_Faktur 1,500,000.
    ''' </summary>
    Public Sub HITUNG()
        If Sisa_Awal >= Bayar Then
            Saldo = Saldo_A - (Bayar)
            Sisa_Faktur = Sisa_Awal - (Bayar)
            txtSaldo.Text = Format(CDec(Saldo), "###,##0")
            txtSisa_Faktur.Text = Format(CDec(Sisa_Faktur), "###,##0")
        Else
            If txtNoFakJual.Text <> "" Then
                Msg = MsgBox("Pembayaran Lebih Besar Dari Sisa Faktur.", MsgBoxStyle.Critical)
                Bayar = Sisa_Awal
                Sisa_Faktur = 0
            End If
            Saldo = Saldo_A - (Bayar)
            txtNominal.Text = Format(CDec(Bayar), "###,##0")
            txtSaldo.Text = Format(CDec(Saldo), "###,##0")
            txtSisa_Faktur.Text = Format(CDec(0), "###,##0")
        End If
        btnSimpan.Enabled = True
        btnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' Reverses HITUNG for a stored payment: a shown balance of 4,500,000 and a nominal of 500,000
    ''' give a prior balance of 5,000,000. Both text boxes must hold numbers, since CDbl throws on
    ''' empty or other text.
    ''' </summary>
    Public Sub HITUNG_Saldo_A()
        Saldo = CDbl(txtSaldo.Text)
        Bayar = CDbl(txtNominal.Text)
        Saldo_A = Saldo + Bayar
        txtSaldo_A.Text = Format(CDec(Saldo_A), "###,##0")
    End Sub


    ''' <summary>
    ''' Keyed by NoFaktur, so it fills the row reserved by INS_NUM on a new save and overwrites the
    ''' existing row on an edit. An error is only shown; the connection is closed either way.
    ''' </summary>
    Public Sub UPDATE_Piutang()
        cmdPiutang = New SqlCommand
        With cmdPiutang
            .Connection = SQL_Conn.Open
            .CommandText = "Update Piutang Set TglFaktur=@TglFaktur, Customer=@Customer, Bayar=@Bayar,Keterangan=@Ket,Jurnal_ID=@Jurnal_ID,ID_Penjualan=@ID_Penjualan,Salesman=@Salesman WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@TglFaktur", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Customer", txtKode_C.Text)
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Ket", txtKet.Text)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@ID_Penjualan", txtNoFakJual.Text)
            .Parameters.AddWithValue("@Salesman", txtSalesman.Text)
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' txtNoFakJual, txtSalesman and cboAkun keep their values.
    ''' </summary>
    Public Sub CLEAR_TEXT()
        txtNoFak.Text = ""
        txtKode_C.Text = ""
        txtNama_C.Text = ""
        txtSaldo_A.Text = ""
        txtNominal.Text = ""
        txtSisa_Faktur.Text = ""
        txtSaldo.Text = ""
        txtKet.Text = ""
        txtJurnal_ID.Text = ""
    End Sub

    Public Sub CLEAR_BINDING()
        txtNama_C.DataBindings.Clear()
        txtSaldo_A.DataBindings.Clear()
        txtSaldo.DataBindings.Clear()
        txtSisa_Faktur.DataBindings.Clear()
    End Sub

    ''' <summary>
    ''' Only called once txtBayar_KeyDown has checked that the nominal is numeric. The description
    ''' is set after HITUNG, and focus then moves on to the account choice.
    ''' </summary>
    Public Sub BAYAR_KEYDOWN()
        Bayar = CDbl(txtNominal.Text)
        txtNominal.Text = Format(CDec(Bayar), "###,##0")
        HITUNG()
        txtKet.Text = "Pembayaran Penjualan No. " & txtNoFakJual.Text & ""
        cboAkun.Focus()
    End Sub

    ''' <summary>
    ''' Parameters may be added before CommandText because they are matched by name when the command
    ''' runs.
    ''' </summary>
    Public Sub UPDATE_Jual_Head()
        Dim cmdJual_Head As New SqlCommand
        With cmdJual_Head
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFakJual", txtNoFakJual.Text)
            .Parameters.AddWithValue("@Sisa_Faktur", Sisa_Faktur)
            ' Zero or a negative remainder also sets Lunas to 1.
            If Sisa_Faktur <= 0 Then
                .CommandText = "Update JualHead SET Sisa_Faktur=@Sisa_Faktur, Lunas=1 WHERE NoFaktur=@NoFakJual"
            Else
                .CommandText = "Update JualHead SET Sisa_Faktur=@Sisa_Faktur WHERE NoFaktur=@NoFakJual"
            End If
        End With
        Try
            cmdJual_Head.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Loads the accounts with CF=1 into cboAkun and preselects the account held in MDI_Parent.Kas.
    ''' An error is reported and the combo is still bound to whatever dsAkun holds.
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
    ''' Adds the current nominal back onto the invoice's stored remainder, so on an edit the payment
    ''' being changed is counted as unpaid again: a stored 1,500,000 with nominal 500,000 gives
    ''' Sisa_Awal 2,000,000.
    ''' </summary>
    Public Sub CEK_Jual()
        Dim cmdJual_Head As New SqlCommand
        With cmdJual_Head
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM Jual_Head WHERE NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", txtNoFakJual.Text)
        End With
        Try
            Reader = cmdJual_Head.ExecuteReader
            While Reader.Read
                Sisa_Awal = CDbl(Reader("Sisa_Faktur") + Convert.ToDecimal(txtNominal.Text))
                txtSisa_Faktur.Text = Format(CDec(Reader("Sisa_Faktur") + txtNominal.Text), "###,##0")
                ' Copied from the invoice so that UPDATE_Piutang stores the same salesman on the
                ' receivable record.
                txtSalesman.Text = Reader("Salesman")
            End While
        Catch ex As Exception
            Sisa_Awal = CDbl(Reader("Sisa_Faktur") + txtNominal.Text)
            txtSisa_Faktur.Text = Format(CDec(Sisa_Awal), "###,##0")
        End Try
    End Sub

    ''' <summary>
    ''' Same numbering rule as GET_NUM, but with a six-character yyMMdd prefix, so Remove(0, 6)
    ''' strips it before the counter is incremented.
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        Dim MaxID As Integer
        Dim Obj As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE '%" & Format(dtTanggal.Value, "yyMMdd") & "%'", SQL_Conn.Open)
        Dim maxField As Object = Obj.ExecuteScalar
        Dim ID_Terakhir As String

        If maxField Is DBNull.Value Then
            MaxID = 1001
        Else
            ID_Terakhir = maxField
            MaxID = CInt(ID_Terakhir.Remove(0, 6))
            MaxID = MaxID + 1
        End If
        ID_Terakhir = Format(dtTanggal.Value, "yyMMdd") & (MaxID).ToString
        txtJurnal_ID.Text = ID_Terakhir

        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reserves the journal number; unlike INS_NUM it sets no failure flag, so the save continues
    ''' even if this insert fails.
    ''' </summary>
    Public Sub INS_NUM_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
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
    ''' Fills the header reserved by INS_NUM_JURNAL, marking it as "Auto" with the payment amount as
    ''' its nominal.
    ''' </summary>
    Public Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Jurnal_Head SET No_Trx=@No_Trx,Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(txtNominal.Text))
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
    ''' Lets the save rebuild the detail lines from scratch instead of adding a second set next to
    ''' the old ones.
    ''' </summary>
    Public Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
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
        Dim cmdJurnal_Detail As New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penerimaan Piutang No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub


    Public Sub INS_JURNAL_DETAIL_Piutang()
        Dim cmdJurnal_Detail As New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Piutang)
            .Parameters.AddWithValue("@NamaAkun", "Piutang Dagang")
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Keterangan", "Penerimaan Piutang No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' F5 opens the customer search with Status "Piutang_Faktur"; Enter looks up the typed code
    ''' and, on an edit, rebuilds the prior balance and recomputes.
    ''' </summary>
    Private Sub txtKode_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode_C.KeyDown
        If e.KeyCode = Keys.F5 Then
            With Find_Customer
                .Status = ("Piutang_Faktur")
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        ElseIf e.KeyCode = Keys.Enter Then
            CEK_Customer()
            If Status = "Edit" Then
                HITUNG_Saldo_A()
                HITUNG()
                btnSimpan.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Caps the form height to the parent window minus its ribbon, its status strip and 30 pixels.
    ''' The style and theme settings choose the colour and background, and SELECT_Akun runs before
    ''' FIRST_Load so the account combo is filled first.
    ''' </summary>
    Private Sub Piutang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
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
        SELECT_Akun()
        FIRST_Load()
    End Sub

    Private Sub txtBayar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNominal.KeyDown
        ' An empty or non-numeric nominal is skipped because CDbl of it throws.
        If e.KeyCode = Keys.Enter And txtNominal.Text <> "" And IsNumeric(txtNominal.Text) Then
            BAYAR_KEYDOWN()
        End If
    End Sub

    ''' <summary>
    ''' The cash drawer opens before anything is saved. A caption of "Simpan" means a new entry: the
    ''' number row is inserted first and the save stops if that insert failed.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        If My.Settings.Printer_Name <> "No Printer" And My.Settings.Drawer = True Then
            OpenCashdrawer()
        End If
        If btnSimpan.Text = "Simpan" Then
            INS_NUM()
            If Gagal_Simpan Then Exit Sub
            If My.Settings.Auto_Journal = True Then
                ' On a new save with Auto_Journal on, this block inserts the header and two detail
                ' lines, and the block below then updates the header again, deletes those lines
                ' and inserts them once more, so two lines remain.
                INS_NUM_JURNAL()
                UPDATE_HEAD_JURNAL()
                INS_JURNAL_DETAIL_Kas()
                INS_JURNAL_DETAIL_Piutang()
            End If
        End If
        If My.Settings.Auto_Journal = True Then
            UPDATE_HEAD_JURNAL()
            DELETE_DETAIL_JURNAL()
            INS_JURNAL_DETAIL_Kas()
            INS_JURNAL_DETAIL_Piutang()
        End If
        UPDATE_Piutang()
        UPDATE_Jual_Head()
        ' Resetting Status to New makes FIRST_Load draw fresh invoice and journal numbers for the
        ' next entry.
        CLEAR_TEXT()
        Status = "New"
        FIRST_Load()
        MsgBox("Data Tersimpan", MsgBoxStyle.Information)
        ' The list's end date is moved to this entry's date so the refreshed list includes the
        ' saved row.
        Piutang_List.dtSampai.Value = dtTanggal.Value
        Piutang_List.btnRefresh.PerformClick()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        ' Bindings are removed before closing so the text boxes no longer hold the customer table.
        CLEAR_BINDING()
        Me.Close()
        Piutang_List.btnRefresh.PerformClick()
    End Sub

    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKode_C.Select()
        End If
    End Sub

    ''' <summary>
    ''' Both numbers carry the date as their prefix, so a new entry needs new numbers whenever the
    ''' date changes; an edit keeps its numbers.
    ''' </summary>
    Private Sub dtTanggal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtTanggal.ValueChanged
        If Status = "New" Then
            GET_NUM()
            GET_NUM_JURNAL()
        End If
    End Sub

    ''' <summary>
    ''' Opens the sales invoice list with Status_Form "From Piutang".
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Sales_List_Faktur
            .Status_Form = "From Piutang"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Looks the account up by its display name and copies the fourth column of each matching row
    ''' into txtNokun, so if several rows match, the last one read wins.
    ''' </summary>
    Private Sub cboAkun_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAkun.SelectedIndexChanged
        Dim cmdNamaAkun As New SqlCommand
        With cmdNamaAkun
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Akun_Daftar WHERE NamaAkun=@NamaAkun"
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
        End With
        Try
            Reader = cmdNamaAkun.ExecuteReader
            While Reader.Read
                txtNokun.Text = Reader.GetValue(3)
            End While
        Catch myerror As Exception
            MessageBox.Show(myerror.Message)
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub

    Private Sub cboAkun_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAkun.SelectionChangeCommitted
        btnSimpan.Focus()
    End Sub

    Private Sub cboAkun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAkun.KeyDown
        If e.KeyCode = Keys.Enter Then btnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' Same search window as F5 in the customer code box.
    ''' </summary>
    Private Sub btnCari01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari2.Click
        With Find_Customer
            .Status = ("Piutang_Faktur")
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

End Class
