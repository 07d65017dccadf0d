' Records a payment against a supplier's debt. The form looks up the supplier and works out the
' balance before and after the payment. On save it writes a Hutang row and updates the purchase
' invoice's remaining amount; when the Auto_Journal setting is on, it also writes a journal header
' with one debit and one credit line. Status sets the mode: "New" generates invoice and journal
' numbers from the date, while any other value rebuilds the opening balance from amounts already
' on the form. Each database step opens the shared Public_Var.SQL_Conn and closes it itself, and
' no transaction spans the steps, so each step's write stands on its own.
Imports System.Data.SqlClient
Public Class Hutang_Faktur
    Dim cmdHutang As SqlCommand
    ''' <summary>
    ''' Mode switch read by FIRST_Load, CEK_Supplier, txtKode_S_KeyDown and dtTanggal_ValueChanged;
    ''' "New" and "Edit" are the values the code tests for, and btnSimpan_Click resets it to "New".
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Supplier balance before this payment; HITUNG subtracts Bayar from it to get Saldo.
    ''' </summary>
    Dim Saldo_A As Double
    ''' <summary>
    ''' Invoice remaining before this payment, filled by CEK_Beli; HITUNG compares Bayar against it
    ''' to cap overpayment.
    ''' </summary>
    Public Sisa_Awal As Double
    ''' <summary>
    ''' Invoice remaining after this payment; UPDATE_Beli_Head writes it and marks the invoice paid
    ''' when it reaches zero or below.
    ''' </summary>
    Dim Sisa_Faktur As Double
    Dim Bayar As Double
    ''' <summary>
    ''' Supplier balance after this payment, equal to Saldo_A minus Bayar.
    ''' </summary>
    Dim Saldo As Double
    ''' <summary>
    ''' Set by INS_NUM; btnSimpan_Click stops before any journal or update step when the header
    ''' insert failed.
    ''' </summary>
    Private Gagal_Simpan As Boolean
    ''' <summary>
    ''' Resets the form for its mode: "New" draws fresh numbers, otherwise the supplier is reloaded
    ''' and Saldo_A is rebuilt before HITUNG runs, because HITUNG needs Saldo_A and Bayar already
    ''' set.
    ''' </summary>
    Sub FIRST_Load()

        ' Save stays disabled until HITUNG has produced figures.
        btnSimpan.Enabled = False
        txtKode_S.Select()
        If Status = "New" Then
            GET_NUM()
            GET_NUM_JURNAL()
        Else
            CEK_Supplier()
            HITUNG_Saldo_A()
            HITUNG()
        End If
    End Sub

    Sub GET_NUM()
        ' Takes the highest invoice number containing the chosen date in yyyyMMdd form; a date
        ' with no invoices yet gives NULL.
        Dim cmdnum As New SqlCommand("SELECT MAX([NoFaktur]) AS MaxID FROM Hutang WHERE NoFaktur LIKE '%" & Format(dtTanggal.Value, "yyyyMMdd") & "%'", Public_Var.SQL_Conn.Open)

        Dim objvalue As Object
        objvalue = cmdnum.ExecuteScalar()
        Dim my_TRX_num As String
        Dim intNum As Integer

        ' MAX over no rows returns DBNull, so the first invoice of a day gets counter 1001.
        If objvalue Is DBNull.Value Then
            intNum = 1001
        Else
            'extract and convert the numberpart to integer
            my_TRX_num = CType(objvalue, String)
            ' Drops the 8-character date prefix and parses the rest, so a stored value of the date
            ' followed by 1005 yields 1005 and the next number ends in 1006.
            intNum = CType(my_TRX_num.Remove(0, 8), Integer)
            'increment by 1
            intNum = intNum + 1
        End If
        'combine the timestampt and number to form a new Transaction number
        my_TRX_num = Format(dtTanggal.Value, "yyyyMMdd").ToString & intNum.ToString
        'set the new Trx num to your destination
        txtNoFak.Text = my_TRX_num
        Public_Var.SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Inserts a row holding only the key so UPDATE_Hutang can fill the other columns by NoFaktur;
    ''' a failed insert (for example a duplicate number) sets Gagal_Simpan and shows the error.
    ''' </summary>
    Sub INS_NUM()
        cmdHutang = New SqlCommand
        With cmdHutang
            .Connection = Public_Var.SQL_Conn.Open
            .CommandText = "Insert Into Hutang (NoFaktur) VALUES(@NoFaktur)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            Gagal_Simpan = False
            Try
                .ExecuteNonQuery()
                Public_Var.SQL_Conn.Close()
            Catch ex As Exception
                Gagal_Simpan = True
                MessageBox.Show(ex.Message)
                Public_Var.SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Runs whatever query the caller put in Public_Var.strSQLSupplier, so that string must be set
    ''' first; the shared dataset is cleared before the fill so dtSupplier holds only this query's
    ''' rows.
    ''' </summary>
    Sub SELECT_Supplier()
        Try
            Public_Var.cmdSupplier = New SqlCommand()
            Public_Var.cmdSupplier.Connection = Public_Var.SQL_Conn.Open
            Public_Var.cmdSupplier.CommandType = CommandType.Text
            Public_Var.cmdSupplier.CommandText = Public_Var.strSQLSupplier
            Public_Var.daSupplier = New SqlDataAdapter(Public_Var.cmdSupplier)
            Public_Var.dsSupplier.Clear()
            Public_Var.daSupplier.Fill(Public_Var.dsSupplier, "MDT_Supplier")
            Public_Var.SQL_Conn.Close()
            Public_Var.dtSupplier = Public_Var.dsSupplier.Tables("MDT_Supplier")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            Public_Var.SQL_Conn.Close()
        End Try
    End Sub
    Sub CEK_Supplier()
        ' Single quotes in the typed code are doubled so they stay inside the SQL string literal.
        Public_Var.strSQLSupplier = "Select * From Supplier_Detail WHERE Kode='" & txtKode_S.Text.Replace("'", "''") & "'"
        SELECT_Supplier()
        ' The text boxes bind to the shared supplier table, so they show the first matching row.
        If Public_Var.dtSupplier.Rows.Count > 0 Then
            txtNama_S.DataBindings.Clear()
            txtNama_S.DataBindings.Add("Text", Public_Var.dtSupplier, "Nama")
            ' In New mode the supplier's stored balance is the balance before the payment; in Edit
            ' mode it already includes this payment, so it goes to txtSaldo and HITUNG_Saldo_A
            ' adds the payment back.
            If Status = "New" Then
                txtSaldo_A.DataBindings.Clear()
                txtSaldo_A.DataBindings.Add("Text", Public_Var.dtSupplier, "Saldo")
                ' Reformats the bound value with thousands separators; CDbl on the next line reads
                ' the separated text back into a number.
                txtSaldo_A.Text = Format(CType(txtSaldo_A.Text, Decimal), "###,##0")
                Saldo_A = CDbl(txtSaldo_A.Text)
                txtNominal.Focus()
            ElseIf Status = "Edit" Then
                txtSaldo.DataBindings.Clear()
                txtSaldo.DataBindings.Add("Text", Public_Var.dtSupplier, "Saldo")
                txtSaldo.Text = Format(CType(txtSaldo.Text, Decimal), "###,##0")
                Saldo = CDbl(txtSaldo.Text)

                txtNominal.Focus()
            End If

        Else
            Public_Var.Msg = MsgBox("Supplier dengan kode " & txtKode_S.Text & " Tidak ditemukan. Masukkan kembali kode Supplier atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKode_S.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Works out the balances after the payment. Example: Saldo_A 1,000,000, Sisa_Awal 700,000,
    ''' Bayar 200,000 gives Saldo 800,000 and Sisa_Faktur 500,000.
    ''' </summary>
    Sub HITUNG()
        If Sisa_Awal >= Bayar Then
            Saldo = Saldo_A - Bayar
            Sisa_Faktur = Sisa_Awal - Bayar
            txtSaldo.Text = Format(Convert.ToDecimal(Saldo), "###,##0")
            txtSisa_Faktur.Text = Format(Convert.ToDecimal(Sisa_Faktur), "###,##0")
        Else
            If txtNoFakBeli.Text <> "" Then
                Public_Var.Msg = MsgBox("Pembayaran Lebih Besar Dari Sisa Faktur.", MsgBoxStyle.Critical)
                Bayar = Sisa_Awal
                Sisa_Faktur = 0
            End If
            Saldo = Saldo_A - Bayar
            txtNominal.Text = Format(Convert.ToDecimal(Bayar), "###,##0")
            txtSaldo.Text = Format(Convert.ToDecimal(Saldo), "###,##0")
            txtSisa_Faktur.Text = Format(Decimal.Zero, "###,##0")
        End If
        ' Figures are now set, so saving is allowed.
        btnSimpan.Enabled = True
        btnSimpan.Focus()
    End Sub
    ''' <summary>
    ''' Rebuilds the pre-payment balance in Edit mode. Example: current balance 800,000 and payment
    ''' 200,000 give Saldo_A 1,000,000. Both text boxes must hold numbers or CDbl throws.
    ''' </summary>
    Sub HITUNG_Saldo_A()
        Saldo = CDbl(txtSaldo.Text)
        Bayar = CDbl(txtNominal.Text)
        Saldo_A = Saldo + Bayar
        txtSaldo_A.Text = Format(Convert.ToDecimal(Saldo_A), "###,##0")
    End Sub
    ''' <summary>
    ''' Fills the row created by INS_NUM, so it must run after that insert for a new payment; for an
    ''' edited one it overwrites the existing row matched by NoFaktur.
    ''' </summary>
    Sub UPDATE_Hutang()
        cmdHutang = New SqlCommand
        With cmdHutang
            .Connection = Public_Var.SQL_Conn.Open
            .CommandText = "Update Hutang Set TglFaktur=@TglFaktur, Supplier=@Supplier, Bayar=@Bayar, Keterangan=@Ket,Jurnal_ID=@Jurnal_ID,Beli_ID=@Beli_ID WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@TglFaktur", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Supplier", txtKode_S.Text)
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Ket", txtKet.Text)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Beli_ID", txtNoFakBeli.Text)
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
                Public_Var.SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Public_Var.SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub CLEAR_TEXT()
        txtNoFak.Text = ""
        txtKode_S.Text = ""
        txtNama_S.Text = ""
        txtSaldo_A.Text = ""
        txtNominal.Text = ""
        txtSisa_Faktur.Text = ""
        txtSaldo.Text = ""
        txtKet.Text = ""
        txtJurnal_ID.Text = ""
        txtNoFakBeli.Text = ""
    End Sub
    Sub CLEAR_BINDING()
        txtNama_S.DataBindings.Clear()
        txtSaldo_A.DataBindings.Clear()
        txtSaldo.DataBindings.Clear()
        txtSisa_Faktur.DataBindings.Clear()
    End Sub

    Sub BAYAR_KEYDOWN()
        ' CDbl throws if the text is not numeric. The handler checks that it is numeric.
        Bayar = CDbl(txtNominal.Text)
        txtNominal.Text = Format(Convert.ToDecimal(Bayar), "###,##0")
        HITUNG()

        ' Fills the note with the linked purchase invoice number; an empty number leaves the note
        ' without one.
        txtKet.Text = "Pembayaran Pembelian No. " & txtNoFakBeli.Text & ""
        cboAkun.Focus()
    End Sub
    'Update NOT PAID Invoice in Purchase

    Sub UPDATE_Beli_Head()
        Dim cmdBeli_Head As New SqlCommand
        With cmdBeli_Head
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.AddWithValue("@NoFakBeli", txtNoFakBeli.Text)
            .Parameters.AddWithValue("@Sisa_Faktur", Sisa_Faktur)
            ' A remainder of zero or less also sets Lunas, closing the invoice; a positive
            ' remainder leaves Lunas untouched.
            If Sisa_Faktur <= 0 Then
                .CommandText = "Update BeliHead SET Sisa_Faktur=@Sisa_Faktur, Lunas=1 WHERE NoFaktur=@NoFakBeli"
            Else
                .CommandText = "Update BeliHead SET Sisa_Faktur=@Sisa_Faktur WHERE NoFaktur=@NoFakBeli"
            End If
        End With
        Try
            cmdBeli_Head.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Public_Var.SQL_Conn.Close()

    End Sub
    ''' <summary>
    ''' Loads only accounts with CF=1 into the account combo and preselects the account held in
    ''' MDI_Parent.Kas.
    ''' </summary>
    Sub SELECT_Akun()
        Try
            Public_Var.cmdAkun = New SqlCommand()
            Public_Var.cmdAkun.Connection = Public_Var.SQL_Conn.Open
            Public_Var.cmdAkun.CommandType = CommandType.Text
            Public_Var.cmdAkun.CommandText = "Select * From Akun_Daftar Where CF=1"
            Public_Var.daAkun = New SqlDataAdapter(Public_Var.cmdAkun)
            Public_Var.dsAkun.Clear()
            Public_Var.daAkun.Fill(Public_Var.dsAkun, "MDT_Akun")
            Public_Var.SQL_Conn.Close()
            Public_Var.dtAkun = Public_Var.dsAkun.Tables("MDT_Akun")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            Public_Var.SQL_Conn.Close()

        End Try
        With cboAkun
            .DataSource = Public_Var.dsAkun.Tables("MDT_Akun")
            .DisplayMember = "NamaAkun"
            .ValueMember = "KodeAkun"
            .SelectedValue = MDI_Parent.Kas
        End With
        ' Mono raises no SelectedIndexChanged for the binding above, which fills txtNokun on .NET.
        txtNokun.Text = cboAkun.SelectedValue & ""

    End Sub
    ''' <summary>
    ''' Reads the invoice's stored remainder and adds the amount in txtNominal. HITUNG then
    ''' subtracts Bayar from Sisa_Awal, so the payment is not counted twice. Example: stored 500,000
    ''' plus nominal 200,000 gives Sisa_Awal 700,000.
    ''' </summary>
    Sub CEK_Beli()
        Dim cmdBeli As New SqlCommand
        With cmdBeli
            .Connection = Public_Var.SQL_Conn.Open
            .CommandText = "SELECT * FROM Beli_Head WHERE NoFaktur=@NoFakBeli"
            .Parameters.AddWithValue("@NoFakBeli", txtNoFakBeli.Text)
        End With
        Try
            Public_Var.Reader = cmdBeli.ExecuteReader
            ' Each matched row overwrites the previous values, so the last row read wins.
            While Public_Var.Reader.Read
                Sisa_Awal = CType(Public_Var.Reader("Sisa_Faktur") + Convert.ToDecimal(txtNominal.Text), Double)
                txtSisa_Faktur.Text = Format(CType(Public_Var.Reader("Sisa_Faktur") + txtNominal.Text, Decimal), "###,##0")
            End While
        Catch ex As Exception
            Sisa_Awal = CType(Public_Var.Reader("Sisa_Faktur") + txtNominal.Text, Double)
            txtSisa_Faktur.Text = Format(CType(Sisa_Awal, Decimal), "###,##0")
        Finally
            ' The reader is closed before the connection because both share Public_Var.
            If Public_Var.Reader IsNot Nothing Then Public_Var.Reader.Close()
            Public_Var.SQL_Conn.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Same scheme as GET_NUM but for journal numbers, with a 6-character yyMMdd prefix; the
    ''' counter also starts at 1001.
    ''' </summary>
    Sub GET_NUM_JURNAL()
        Dim cmdnum As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE '%" & Format(dtTanggal.Value, "yyMMdd") & "%'", Public_Var.SQL_Conn.Open)

        Dim objvalue As Object
        objvalue = cmdnum.ExecuteScalar()
        Dim my_TRX_num As String
        Dim intNum As Integer

        If objvalue Is DBNull.Value Then
            intNum = 1001
        Else
            'extract and convert the numberpart to integer
            my_TRX_num = CType(objvalue, String)
            intNum = CType(my_TRX_num.Remove(0, 6), Integer)
            'increment by 1
            intNum = intNum + 1
        End If
        'combine the timestampt and number to form a new Transaction number
        my_TRX_num = Format(dtTanggal.Value, "yyMMdd").ToString & intNum.ToString
        'set the new Trx num to your destination
        txtJurnal_ID.Text = my_TRX_num
        Public_Var.SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Creates the journal header with only its key; UPDATE_HEAD_JURNAL fills the date, type and
    ''' amount afterward.
    ''' </summary>
    Sub INS_NUM_JURNAL()
        Public_Var.cmdJurnal_Head = New SqlCommand
        With Public_Var.cmdJurnal_Head
            .Connection = Public_Var.SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                Public_Var.SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Public_Var.SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub UPDATE_HEAD_JURNAL()
        Public_Var.cmdJurnal_Head = New SqlCommand
        With Public_Var.cmdJurnal_Head
            .Connection = Public_Var.SQL_Conn.Open
            ' No_Trx is both set and matched with the same value, so the key itself does not
            ' change.
            .CommandText = "UPDATE Jurnal_Head SET No_Trx=@No_Trx,Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            ' Marks the entry as produced by this form rather than typed in by hand.
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(txtNominal.Text))
            Try
                .ExecuteNonQuery()
                Public_Var.SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Public_Var.SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub DELETE_HEAD_JURNAL()
        Public_Var.cmdJurnal_Head = New SqlCommand
        With Public_Var.cmdJurnal_Head
            .Connection = Public_Var.SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                Public_Var.SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Public_Var.SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Removes every detail line of this journal number so the two lines can be inserted again
    ''' without duplicates.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
        Public_Var.cmdJurnal_Detail = New SqlCommand
        With Public_Var.cmdJurnal_Detail
            .Connection = Public_Var.SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                Public_Var.SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Public_Var.SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Credit line for the cash account picked in the combo. Its amount equals the debit written by
    ''' INS_JURNAL_DETAIL_Hutang, so the entry balances.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Kas()
        Dim cmdINS_Jurnal_Detail As New SqlCommand
        With cmdINS_Jurnal_Detail
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
            .Parameters.AddWithValue("@Debet", 0)
            ' Throws if txtNominal is not numeric; the catch below only shows the message, and the
            ' connection is still closed afterward.
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Keterangan", "Pembayaran Hutang No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            Public_Var.SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Debit line on the payable account whose code MDI_Parent.Hutang holds, for the same amount as
    ''' the cash credit.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Hutang()
        Dim cmdINS_Jurnal_Detail As New SqlCommand
        With cmdINS_Jurnal_Detail
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Hutang)
            .Parameters.AddWithValue("@NamaAkun", "Hutang Dagang")
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Pembayaran Hutang No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            Public_Var.SQL_Conn.Close()
        End With
    End Sub
    Private Sub txtKode_S_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode_S.KeyDown
        If e.KeyCode = Keys.F5 Then
            With Find_Supplier
                .Status = "Hutang Faktur"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        ElseIf e.KeyCode = Keys.Enter Then
            CEK_Supplier()
            If Status = "Edit" Then
                HITUNG_Saldo_A()
                btnSimpan.Enabled = True
            End If
        End If

    End Sub

    Private Sub txtKode_S_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKode_S.TextChanged

    End Sub

    Private Sub Hutang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the form height to the parent's height minus the ribbon, the status strip and a
        ' 30-pixel margin.
        If Me.Size.Height > (MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30) Then Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each visual style maps to a fixed background colour; a style not listed keeps the form's
        ' current colour.
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Blue Then
            Me.BackColor = Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Silver Then
            Me.BackColor = Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(214, Byte), Integer))
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Black Then
            Me.BackColor = Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007VistaGlass Then
            Me.BackColor = Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Silver Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Blue Then
            Me.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Black Then
            Me.BackColor = Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Windows7Blue Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue Then
            Me.BackColor = Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(226, Byte), Integer))
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Metro Then
            Me.BackColor = Color.White
        End If
        ' The theme setting picks a background image; only the dotted theme tiles, the others
        ' stretch, and an unlisted theme leaves the image unchanged.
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
        ' Accounts load before FIRST_Load, so the combo and txtNokun are set before any figures
        ' are shown.
        SELECT_Akun()
        FIRST_Load()
    End Sub


    Private Sub txtBayar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNominal.KeyDown
        ' Only a non-empty numeric entry reaches BAYAR_KEYDOWN; any other key or text is ignored.
        If e.KeyCode = Keys.Enter And txtNominal.Text <> "" And IsNumeric(txtNominal.Text) Then BAYAR_KEYDOWN()
    End Sub

    ''' <summary>
    ''' For a new payment ("Simpan"), the header rows are created first and the method stops if the
    ''' Hutang insert failed. Every save then updates the journal, deletes and re-inserts its two
    ''' lines, and writes the payment and invoice remainder. Finally the form resets to New with
    ''' fresh numbers.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' The drawer opens only when a printer is configured and the Drawer setting is on, and
        ' this happens before any data is written.
        If My.Settings.Printer_Name <> "No Printer" And My.Settings.Drawer Then
            OpenCashdrawer()
        End If
        If btnSimpan.Text = "Simpan" Then
            INS_NUM()
            If Gagal_Simpan Then Exit Sub
            If My.Settings.Auto_Journal Then
                INS_NUM_JURNAL()
                UPDATE_HEAD_JURNAL()
                INS_JURNAL_DETAIL_Kas()
                INS_JURNAL_DETAIL_Hutang()
            End If
        End If
        ' This block runs for new and edited payments alike; deleting the details before
        ' re-inserting keeps exactly one cash line and one debt line per journal number.
        If My.Settings.Auto_Journal Then
            UPDATE_HEAD_JURNAL()
            DELETE_DETAIL_JURNAL()
            INS_JURNAL_DETAIL_Kas()
            INS_JURNAL_DETAIL_Hutang()
        End If
        UPDATE_Hutang()
        UPDATE_Beli_Head()
        ' Text is cleared before the mode switch so FIRST_Load regenerates numbers into empty
        ' fields.
        CLEAR_TEXT()
        Status = "New"
        FIRST_Load()
        MsgBox("Data Tersimpan", MsgBoxStyle.Information)

        ' Moves the list's end date to this payment's date and refreshes it so the saved row
        ' appears.
        Hutang_List.dtSampai.Value = dtTanggal.Value
        Hutang_List.btnRefresh.PerformClick()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        ' Bindings to the shared supplier table are removed before the form closes.
        CLEAR_BINDING()
        Me.Close()
        Hutang_List.btnRefresh.PerformClick()
    End Sub

    Private Sub dtTanggal_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then txtKode_S.Select()
    End Sub

    ''' <summary>
    ''' In New mode a date change redraws both numbers, since each embeds the date.
    ''' </summary>
    Private Sub dtTanggal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtTanggal.ValueChanged
        If Status = "New" Then
            GET_NUM()
            GET_NUM_JURNAL()
        End If
    End Sub

    Private Sub txtKet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKet.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty note is stored as "-".
            If txtKet.Text = "" Then txtKet.Text = "-"
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the purchase list in "From Hutang" mode for choosing the invoice being paid.
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Purchase_List
            .Purchase_State = "From Hutang"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Looks up the selected account by its display name and puts the fourth column of the matching
    ''' row into txtNokun; with several matches the last one read wins.
    ''' </summary>
    Private Sub cboAkun_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAkun.SelectedIndexChanged
        Dim cmd_Nama_Akun As New SqlCommand
        With cmd_Nama_Akun
            .Connection = Public_Var.SQL_Conn.Open
            .CommandText = "Select * From Akun_Daftar WHERE NamaAkun=@NamaAkun"
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
        End With

        Try
            Public_Var.Reader = cmd_Nama_Akun.ExecuteReader
            While Public_Var.Reader.Read

                txtNokun.Text = CType(Public_Var.Reader.GetValue(3), String)


            End While

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Public_Var.SQL_Conn.Close()
        End Try
        Public_Var.SQL_Conn.Close()
    End Sub
    Private Sub cboAkun_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAkun.SelectionChangeCommitted
        btnSimpan.Focus()
    End Sub
    Private Sub cboAkun_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAkun.KeyDown
        If e.KeyCode = Keys.Enter Then btnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' Handles btnCari2 and opens the same supplier search as F5 in the code box.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCari2.Click
        With Find_Supplier
            .Status = "Hutang Faktur"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
