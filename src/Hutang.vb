''' <summary>
''' Records a payment against a supplier's payable balance and, when Auto_Journal is on, posts a
''' matching journal entry. Status selects "New" or "Edit" behaviour. In New mode the form generates
''' an invoice number and a journal number. Entering a supplier code loads that supplier's balance,
''' and entering a payment makes HITUNG work out the remaining balance. Saving inserts placeholder
''' rows keyed by the generated numbers and then updates them with the full data; the journal gets
''' one header and a debit/credit pair of detail lines. Gagal is shared across the database steps,
''' and the routines open the shared SQL_Conn and close it when they finish.
''' </summary>
Public Class Hutang

    Dim cmdHutang As SqlClient.SqlCommand
    ''' <summary>
    ''' Holds "New" or "Edit" and is set from outside the form. It decides whether numbers are
    ''' generated, which balance box CEK_Supplier binds, and whether the opening balance is rebuilt
    ''' from the remaining one.
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Saldo_A is the balance before payment, Bayar is the payment and Saldo is the balance after
    ''' it. HITUNG keeps Saldo = Saldo_A - Bayar, and HITUNG_Saldo_A rebuilds Saldo_A from the other
    ''' two.
    ''' </summary>
    Dim Saldo_A, Bayar, Saldo As Double
    ''' <summary>
    ''' Set by any database step that fails. btnSimpan_Click clears it before saving and checks it
    ''' to stop early or to skip the success message.
    ''' </summary>
    Dim Gagal As Boolean

    ''' <summary>
    ''' Resets the form for a new entry. Saving stays disabled until HITUNG has computed a balance.
    ''' </summary>
    Sub FIRST_Load()
        btnSimpan.Enabled = False
        txtKode_S.Select()
        If Status = "New" Then
            GET_NUM()
            GET_NUM_JURNAL()
        End If
    End Sub

    ''' <summary>
    ''' Builds the next invoice number: "H", the terminal ID, today's date as yyMMdd, then a
    ''' sequence padded to three digits. The current maximum for that prefix is read, and everything
    ''' after its ninth character is parsed as the sequence. That lines up with the prefix only when
    ''' Terminal_ID is two characters long.
    ''' </summary>
    Sub GET_NUM()
        Dim i, n As Integer
        Dim ID, SQL As String
        Dim cmdcari As New SqlClient.SqlCommand("SELECT MAX([NoFaktur]) AS MaxID FROM Hutang WHERE NoFaktur LIKE @Pola", SQL_Conn.Open())
        cmdcari.Parameters.AddWithValue("@Pola", "H" & My.Settings.Terminal_ID & "" & Format(Today, "yyMMdd") & "%")
        Dim rd As Object = cmdcari.ExecuteScalar()
        ' With no invoice yet for today the sequence starts at 1; SQL holds it as text only so its
        ' length can be measured.
        If rd Is DBNull.Value Then
            i = 1
            SQL = 1
        Else
            i = rd.Remove(0, 9)
            i = i + 1
            SQL = i.ToString
        End If
        ' Pads by digit count, so 7 becomes "007" and 42 becomes "042". A sequence of four or more
        ' digits leaves ID as Nothing, which concatenates as empty text, so 1000 stays "1000".
        n = SQL.Length
        If n = 1 Then
            ID = "00"
        ElseIf n = 2 Then
            ID = "0"
        ElseIf n = 3 Then
            ID = ""
        End If
        SQL = "H" & My.Settings.Terminal_ID & "" & Format(Date.Today, "yyMMdd") & "" & ID & "" & i.ToString
        txtNoFak.Text = SQL
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Reserves the invoice number by inserting a row holding only NoFaktur; UPDATE_Hutang fills in
    ''' the other columns afterwards.
    ''' </summary>
    Sub INS_NUM()
        cmdHutang = New SqlClient.SqlCommand
        With cmdHutang
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Hutang (NoFaktur) VALUES(@NoFaktur)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                Gagal = True
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Runs whatever query CEK_Supplier has put into strSQLSupplier and exposes the result as
    ''' dtSupplier. On error a message is shown and dtSupplier keeps its previous contents.
    ''' </summary>
    Sub SELECT_Supplier()
        Try
            cmdSupplier = New SqlClient.SqlCommand
            cmdSupplier.Connection = SQL_Conn.Open
            cmdSupplier.CommandType = CommandType.Text
            cmdSupplier.CommandText = strSQLSupplier
            daSupplier = New SqlClient.SqlDataAdapter(cmdSupplier)
            dsSupplier.Clear()
            daSupplier.Fill(dsSupplier, "MDT_Supplier")
            SQL_Conn.Close()
            dtSupplier = dsSupplier.Tables("MDT_Supplier")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    Sub CEK_Supplier()
        ' Single quotes in the typed code are doubled so that they stay inside the SQL string
        ' literal.
        strSQLSupplier = "Select * From Supplier_Detail WHERE Kode='" & txtKode_S.Text.Replace("'", "''") & "'"
        SELECT_Supplier()
        If dtSupplier.Rows.Count > 0 Then
            txtNama_S.DataBindings.Clear()
            txtNama_S.DataBindings.Add("Text", dtSupplier, "Nama")
            ' A new payment starts from the supplier's stored balance (the opening balance). In
            ' edit mode that stored balance is shown as the remaining balance instead, and
            ' HITUNG_Saldo_A then adds the payment back.
            If Status = "New" Then
                txtSaldo_A.DataBindings.Clear()
                txtSaldo_A.DataBindings.Add("Text", dtSupplier, "Saldo")
                txtSaldo_A.Text = Format(CDec(txtSaldo_A.Text), "###,##0")
                ' The formatted text with group separators is converted back to Double through the
                ' current culture.
                Saldo_A = txtSaldo_A.Text
                txtBayar.Focus()
            Else
                If Status = "Edit" Then
                    txtSaldo.DataBindings.Clear()
                    txtSaldo.DataBindings.Add("Text", dtSupplier, "Saldo")
                    txtSaldo.Text = Format(CDec(txtSaldo.Text), "###,##0")
                    Saldo = txtSaldo.Text
                    cboAkun.Focus()
                End If
            End If
        Else
            Msg = MsgBox("Supplier dengan kode " & txtKode_S.Text & " Tidak ditemukan. Masukkan kembali kode Supplier atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKode_S.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Subtracts the payment from the opening balance. For an overpayment the user chooses: OK
    ''' keeps it, so 500,000 minus 650,000 leaves -150,000; Cancel lowers the payment to 500,000,
    ''' leaving 0. Both paths then enable saving.
    ''' </summary>
    Sub HITUNG()
        If Saldo_A >= Bayar Then
            Saldo = Saldo_A - Bayar
            txtSaldo.Text = Format(CDec(Saldo), "###,##0")
        Else
            Msg = MsgBox("Pembayaran Lebih Besar Dari Hutang. Apakah Akan Dilanjutkan..??", MsgBoxStyle.OkCancel, "Conmfirm")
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
    ''' Rebuilds the opening balance in edit mode as remaining plus payment, so a remaining 300,000
    ''' with a payment of 200,000 shows 500,000. It reads the payment already in txtBayar.
    ''' </summary>
    Sub HITUNG_Saldo_A()
        Saldo = txtSaldo.Text
        Bayar = txtBayar.Text
        Saldo_A = Saldo + Bayar
        txtSaldo_A.Text = Format(CDec(Saldo_A), "###,##0")
    End Sub
    ''' <summary>
    ''' Completes the row that INS_NUM reserved (or the existing row when editing), matched by
    ''' NoFaktur, and links it to the journal number in txtJurnal_ID.
    ''' </summary>
    Sub UPDATE_Hutang()
        cmdHutang = New SqlClient.SqlCommand
        With cmdHutang
            .Connection = SQL_Conn.Open
            .CommandText = "Update Hutang Set TglFaktur=@TglFaktur, Supplier=@Supplier, Bayar=@Bayar, Keterangan=@Ket,Jurnal_ID=@Jurnal_ID,Beli_ID=@Beli_ID WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@TglFaktur", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Supplier", txtKode_S.Text)
            ' txtBayar holds separator-formatted text here, so this conversion depends on the
            ' current culture reading those separators.
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Ket", txtKet.Text)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Beli_ID", "Random")
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                Gagal = True
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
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
    ''' Detaches the supplier bindings so the bound text boxes stop tracking dtSupplier once the
    ''' form closes.
    ''' </summary>
    Sub CLEAR_BINDING()
        txtNama_S.DataBindings.Clear()
        txtSaldo_A.DataBindings.Clear()
        txtSaldo.DataBindings.Clear()
    End Sub
    ''' <summary>
    ''' Loads the accounts flagged CF=1 into cboAkun and preselects MDI_Parent.Kas. If loading
    ''' fails, the combo is still bound to whatever dsAkun already holds.
    ''' </summary>
    Sub SELECT_Akun()
        Try
            cmdAkun = New SqlClient.SqlCommand
            cmdAkun.Connection = SQL_Conn.Open
            cmdAkun.CommandType = CommandType.Text
            cmdAkun.CommandText = "Select * From Akun_Daftar Where CF=1"
            daAkun = New SqlClient.SqlDataAdapter(cmdAkun)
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
    ''' Builds the next journal number as the picked date (yyMMdd) followed by a sequence that
    ''' starts at 1001. The existing maximum is any No_Trx containing that date; its first six
    ''' characters are dropped and the rest is incremented, so "&lt;yyMMdd&gt;1004" gives
    ''' "&lt;yyMMdd&gt;1005". This uses dtTanggal, while GET_NUM uses today's date.
    ''' </summary>
    Sub GET_NUM_JURNAL()
        Dim i As Integer
        Dim ID As Object
        Dim SQL As String
        Dim cmdcari As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE @Pola", SQL_Conn.Open())
        cmdcari.Parameters.AddWithValue("@Pola", "%" & Format(dtTanggal.Value, "yyMMdd") & "%")
        ID = cmdcari.ExecuteScalar()
        If ID Is DBNull.Value Then
            i = 1001
        Else
            SQL = ID
            i = SQL.Remove(0, 6)
            i = i + 1
        End If
        SQL = Format(dtTanggal.Value, "yyMMdd") & "" & i.ToString
        txtJurnal_ID.Text = SQL
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Reserves the journal number with a header row holding only No_Trx; UPDATE_HEAD_JURNAL fills
    ''' it in.
    ''' </summary>
    Sub INS_NUM_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                Gagal = True
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Fills the header with the date, the type "Auto" and the payment as Nominal. A failure sets
    ''' Gagal but does not stop the save.
    ''' </summary>
    Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Jurnal_Head SET No_Trx=@No_Trx,Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(txtBayar.Text))
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                Gagal = True
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Unlike the other write routines, this one does not set Gagal on failure.
    ''' </summary>
    Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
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
    ''' Removes every detail line for the journal number, so the inserts that follow leave exactly
    ''' one pair.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlClient.SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                Gagal = True
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With

    End Sub
    ''' <summary>
    ''' Credits the cash account chosen in cboAkun with the payment. The connection is closed after
    ''' the Try whether the insert succeeds or fails.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Kas()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Keterangan", "Pembayaran Hutang No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Gagal = True
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Debits the payable account MDI_Parent.Hutang by the same amount as the cash credit, so the
    ''' pair balances. Both lines use Idx 2.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Hutang()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Hutang)
            .Parameters.AddWithValue("@NamaAkun", "Hutang Dagang")
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Pembayaran Hutang No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Gagal = True
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' F5 opens the supplier search in "Hutang" mode. Enter validates the code, and in edit mode it
    ''' also rebuilds the opening balance from the loaded remaining balance.
    ''' </summary>
    Private Sub txtKode_S_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode_S.KeyDown
        If e.KeyCode = Keys.F5 Then
            With Find_Supplier
                .Status = "Hutang"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        ElseIf e.KeyCode = Keys.Enter Then
            CEK_Supplier()
            If Status = "Edit" Then
                HITUNG_Saldo_A()
            End If
        End If
    End Sub
    Private Sub txtKode_S_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKode_S.TextChanged
    End Sub
    Private Sub Hutang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Limits the form's height to the MDI area below the ribbon and status strip, minus a
        ' 30-pixel margin.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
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
        ' The account list is loaded before FIRST_Load resets the form and, in New mode, generates
        ' the numbers.
        SELECT_Akun()
        FIRST_Load()
    End Sub
    Private Sub txtBayar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBayar.KeyDown
        ' An empty or non-numeric box is ignored. Otherwise the text is taken as the amount and redisplayed with
        ' separators; Convert.ToDecimal later parses that formatted text back.
        If e.KeyCode = Keys.Enter And txtBayar.Text <> "" And IsNumeric(txtBayar.Text) Then
            Bayar = txtBayar.Text
            txtBayar.Text = Format(CDec(Bayar), "###,##0")
            HITUNG()
            txtKet.Select()
        End If
    End Sub
    ''' <summary>
    ''' The cash drawer opens before anything is saved, so it opens even if saving later fails.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        If My.Settings.Printer_Name <> "No Printer" And My.Settings.Drawer = True Then OpenCashdrawer()
        Gagal = False
        ' "Simpan" marks a new entry. Here the invoice and journal placeholder rows are reserved,
        ' and a failure at either reservation stops the save before anything depends on those
        ' rows.
        If btnSimpan.Text = "Simpan" Then
            INS_NUM()
            If Gagal Then Exit Sub
            If My.Settings.Auto_Journal Then
                INS_NUM_JURNAL()
                If Gagal Then Exit Sub
                UPDATE_HEAD_JURNAL()
                INS_JURNAL_DETAIL_Kas()
                INS_JURNAL_DETAIL_Hutang()
            End If
        End If
        ' Runs in both new and edit mode while Auto_Journal is on. Deleting the detail lines before reinserting them leaves
        ' exactly one cash/payable pair per journal number, even though the block above may
        ' already have posted them.
        If My.Settings.Auto_Journal Then
            UPDATE_HEAD_JURNAL()
            DELETE_DETAIL_JURNAL()
            INS_JURNAL_DETAIL_Kas()
            INS_JURNAL_DETAIL_Hutang()
        End If
        ' Later failures do not stop the remaining steps; they only keep the success message from
        ' showing.
        UPDATE_Hutang()
        CLEAR_TEXT()
        ' The form returns to New mode, and FIRST_Load generates fresh numbers for the next
        ' payment.
        Status = "New"
        FIRST_Load()
        If Not Gagal Then MsgBox("Data Tersimpan", MsgBoxStyle.Information)
        ' Sets the list's end date to the saved date so that the new entry falls inside the
        ' refreshed range.
        Hutang_List.dtSampai.Value = dtTanggal.Value
        Hutang_List.btnRefresh.PerformClick()
    End Sub
    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        CLEAR_BINDING()
        Me.Close()
        Hutang_List.btnRefresh.PerformClick()
    End Sub
    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then txtKode_S.Select()
    End Sub
    ''' <summary>
    ''' In New mode both numbers are regenerated. Only the journal number depends on the picked
    ''' date; the invoice number's sequence is simply reread.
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
    ''' Looks up the selected account by its display name and copies the row's fourth column into
    ''' txtNokun. If several rows share the name, the last one read wins.
    ''' </summary>
    Private Sub cboAkun_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAkun.SelectedIndexChanged
        Dim cmdcari As New SqlClient.SqlCommand
        With cmdcari
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Akun_Daftar WHERE NamaAkun=@NamaAkun"
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
        End With
        Try
            Reader = cmdcari.ExecuteReader
            While Reader.Read
                txtNokun.Text = Reader.GetValue(3)
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Fires only on user selection, not when SELECT_Akun sets the value, so it just moves focus on
    ''' to the payment.
    ''' </summary>
    Private Sub cboAkun_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAkun.SelectionChangeCommitted
        txtBayar.Select()
    End Sub
    Private Sub cboAkun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAkun.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtBayar.Select()
        End If
    End Sub
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Supplier
            .Status = "Hutang"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
