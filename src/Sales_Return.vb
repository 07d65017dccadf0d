Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar

''' <summary>
''' Return of goods sold on an invoice; the sales counterpart of Purchase_Return. Each line goes to
''' ReturJual when Enter is pressed in Keterangan (the stock views add ReturJual back), and Simpan
''' fills the ReturJualHead row. "Potong Nota" also writes a Piutang row and lowers the invoice's
''' Sisa_Faktur in JualHead; Sales_Return_List's delete undoes exactly these rows.
''' </summary>
Public Class Sales_Return

    ''' <summary>
    ''' Harga and Qty are copied from the text boxes when Enter is pressed in txtQty, and HITUNG
    ''' sets SubHarga to their product. INS_Detail writes these fields rather than the boxes, so a
    ''' stored line carries the values of the last Enter in txtQty, even if txtHarga or txtQty was
    ''' edited after that.
    ''' </summary>
    Private Harga, SubHarga As Double
    Private Qty As Double
    ''' <summary>
    ''' Set just before each DEL_ReturJual call to pick which DELETE runs: "Delete From DGX" for the
    ''' grid's current line, "Delete All" when the return is cancelled on close.
    ''' </summary>
    Private Status_Delete As String
    ''' <summary>
    ''' Set by CEK_Lokasi; True only when the typed location code matched at least one Lokasi row.
    ''' </summary>
    Private StatusLokasi As Boolean
    ''' <summary>
    ''' Line index from GET_IDx, kept as text; INS_Detail converts it back with CInt.
    ''' </summary>
    Private strIDx As String
    ''' <summary>
    ''' Set to 0 on load and in CLEAR_ALL_TEXT, so each new return starts with no outstanding
    ''' balance until an invoice is picked from the invoice list.
    ''' </summary>
    Public Sisa_Faktur As Double
    ''' <summary>
    ''' Result of the last INS_Piutang call; btnSimpan_Click reads it right after that call to
    ''' decide whether to go on to the balance update and the journal.
    ''' </summary>
    Private Piutang_Tersimpan As Boolean

    ''' <summary>
    ''' dsReturJual is created once and cleared before every fill, and the grid binds to its
    ''' DefaultViewManager, so each reload refreshes the same binding target.
    ''' </summary>
    Private cmdReturJual As SqlClient.SqlCommand
    Private daReturJual As SqlClient.SqlDataAdapter
    Private dsReturJual As New DataSet
    Private dtReturJual As DataTable

    ''' <summary>
    ''' The number is "RJ", the terminal ID, today's date as yyMMdd and a three-digit counter that
    ''' restarts each day and per terminal.
    ''' </summary>
    Sub GET_NUM()
        ' With terminal ID T the prefix is "RJ", then T, then six date digits; only numbers with
        ' this prefix are searched below.
        Dim Prefix As String = "RJ" & My.Settings.Terminal_ID & Format(DateTime.Today, "yyMMdd")
        Dim NewID As Integer
        Dim cmdID As New SqlClient.SqlCommand("SELECT MAX([NoTrx]) AS MaxID FROM ReturJualHead WHERE NoTrx LIKE @Pattern", SQL_Conn.Open)
        cmdID.Parameters.AddWithValue("@Pattern", Prefix & "%")
        ' MAX over no matching rows gives NULL, which ExecuteScalar returns as DBNull, so the
        ' first return of the day on this terminal gets counter 1.
        Dim dr As Object = cmdID.ExecuteScalar
        If dr Is DBNull.Value Then
            NewID = 1
        Else
            ' Removing the prefix leaves the counter digits, e.g. "007", which convert implicitly
            ' to 7; the next return then ends in "008".
            NewID = CStr(dr).Remove(0, Prefix.Length)
            NewID = NewID + 1
        End If
        ' Format pads the counter to three digits, so 1 becomes "001".
        txtNoTrx.Text = Prefix & Format(NewID, "000")
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' The receivable number is the picked date as yyyyMMdd followed by a counter from 1001, the
    ''' same numbering Piutang_Faktur uses.
    ''' </summary>
    Sub GET_NUM_Piutang()
        Dim NewID As Integer
        Dim cmdID As New SqlClient.SqlCommand("SELECT MAX([NoFaktur]) AS MaxID FROM Piutang WHERE NoFaktur LIKE @Pattern", SQL_Conn.Open)
        ' The date digits may appear anywhere in NoFaktur, so every Piutang number containing this
        ' yyyyMMdd is counted, whichever screen wrote it.
        cmdID.Parameters.AddWithValue("@Pattern", "%" & Format(dtTanggal.Value, "yyyyMMdd") & "%")
        Dim dr As Object = cmdID.ExecuteScalar
        If dr Is DBNull.Value Then
            NewID = 1001
        Else
            Dim strID As String = dr
            ' The first eight characters are the yyyyMMdd date and the rest is the counter; e.g.
            ' the date followed by "1004" leaves 1004, and the next number ends in 1005.
            NewID = strID.Remove(0, 8)
            NewID = NewID + 1
        End If
        ' The counter is appended without padding; it starts at 1001, so it is four digits until
        ' it passes 9999.
        txtNoFakPiutang.Text = Format(dtTanggal.Value, "yyyyMMdd") & NewID.ToString
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Records the receivable row that offsets the return against the customer. It is called only
    ''' when the method is not "Cash".
    ''' </summary>
    Sub INS_Piutang()
        Dim cmdPiutang As New SqlClient.SqlCommand
        With cmdPiutang
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", txtNoFakPiutang.Text)
            .Parameters.AddWithValue("@TglFaktur", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Customer", txtKode_C.Text)
            ' txtNominal holds the return total that SUM_DB formats with thousands separators;
            ' Convert.ToDecimal parses it in the current culture.
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Ket", "Retur Jual No " & txtNoTrx.Text & "")
            ' Jurnal_ID ties this receivable row to the journal entry, and ID_Penjualan ties it to
            ' the invoice whose balance UPDATE_JualHead lowers.
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@ID_Penjualan", txtNoFakJual.Text)
            .Parameters.AddWithValue("@Salesman", txtSalesman.Text)
            .CommandText = "INSERT INTO Piutang (NoFaktur,TglFaktur,Customer,Bayar,Keterangan,Jurnal_ID,ID_Penjualan,Salesman) " & _
                           "VALUES (@NoFak,@TglFaktur,@Customer,@Bayar,@Ket,@Jurnal_ID,@ID_Penjualan,@Salesman)"
        End With
        ' Piutang_Tersimpan records whether the row was written; on failure the message is shown
        ' and the caller stops before touching JualHead.
        Try
            cmdPiutang.ExecuteNonQuery()
            Piutang_Tersimpan = True
        Catch ex As Exception
            Piutang_Tersimpan = False
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Sisa_Faktur must hold the invoice's outstanding balance before saving (Sales_List_Faktur
    ''' sets it), because this only subtracts the return from it. A balance of zero or less marks
    ''' the invoice as paid.
    ''' </summary>
    Sub UPDATE_JualHead()
        ' txtNominal's text is converted implicitly to Double. Example: a balance of 150,000 minus
        ' a return of 50,000 leaves 100,000; a return of 150,000 or more leaves 0 or less and
        ' takes the branch that sets Lunas.
        Sisa_Faktur = Sisa_Faktur - txtNominal.Text
        Dim cmdReturPiutang As New SqlClient.SqlCommand
        With cmdReturPiutang
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFakJual", txtNoFakJual.Text)
            .Parameters.AddWithValue("@Sisa_Faktur", Sisa_Faktur)
            If Sisa_Faktur <= 0 Then
                .CommandText = "Update JualHead SET Sisa_Faktur=@Sisa_Faktur, Lunas=1 " & _
                                "WHERE NoFaktur=@NoFakJual"
            Else
                .CommandText = "Update JualHead SET Sisa_Faktur=@Sisa_Faktur WHERE NoFaktur=@NoFakJual"
            End If
        End With
        Try
            cmdReturPiutang.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' The line index is MAX(Idx)+1 within the current transaction, starting at 1.
    ''' </summary>
    Sub GET_IDx()
        Dim NewIDx As Integer
        Dim cmdIDx As New SqlClient.SqlCommand("SELECT MAX([Idx]) AS MaxIDx FROM ReturJual WHERE NoTrx=@NoTrx", SQL_Conn.Open)
        cmdIDx.Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
        Dim dr As Object = cmdIDx.ExecuteScalar
        If dr Is DBNull.Value Then
            NewIDx = 1
        Else
            ' dr is an Object holding the column value; late binding adds 1 to it.
            NewIDx = dr + 1
        End If
        strIDx = NewIDx.ToString()
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Inserts the head row with only its number; UPDATE_ReturJual fills the other columns.
    ''' </summary>
    Sub INS_NUM()
        ' The head row is written only at Simpan, after its lines already sit in ReturJual. An
        ' insert error is shown, but btnSimpan_Click still goes on to UPDATE_ReturJual.
        Dim cmdHead As New SqlClient.SqlCommand
        With cmdHead
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into ReturJualHead(NoTrx) VALUES(@NoTrx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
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
    ''' Both combos are bound to the same DataTable, so picking a row in one moves the other.
    ''' </summary>
    Sub Populate_Combo()
        ' Runs only when the PopulateCombo setting is on, and loads the whole Barang table into
        ' both item combos.
        Try
            cmdcboBarang = New SqlClient.SqlCommand
            With cmdcboBarang
                .Connection = SQL_Conn.Open()
                .CommandType = CommandType.Text
                .CommandText = "Select * From Barang"
            End With

            dacboBarang = New SqlClient.SqlDataAdapter(cmdcboBarang)
            ' Clearing first keeps a second load from adding the rows again.
            dscboBarang.Clear()
            dacboBarang.Fill(dscboBarang, "MDT_cboBarang")
            SQL_Conn.Close()

            dtcboBarang = dscboBarang.Tables("MDT_cboBarang")

            With txtKodeBrg
                .DataSource = dscboBarang.Tables("MDT_cboBarang")
                .DisplayMember = "Kode"
                .ValueMember = "Kode"
                ' Blanking Text after binding leaves no item preselected.
                .Text = ""
            End With
            With txtNamaBrg
                .DataSource = dscboBarang.Tables("MDT_cboBarang")
                .DisplayMember = "Nama"
                .ValueMember = "Nama"
                .Text = ""
            End With
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Kolom goes into the SQL text as a column name while Nilai is passed as a parameter; both
    ''' callers in this file pass the fixed names "Kode" or "Nama".
    ''' </summary>
    Sub SELECT_Barang(ByVal Kolom As String, ByVal Nilai As String)
        Try
            ' Fill appends to an existing table, so the rows of an earlier lookup are cleared
            ' first.
            If dsBarang.Tables.Contains("MDT_Barang") Then dsBarang.Tables("MDT_Barang").Clear()
            cmdBarang = New SqlClient.SqlCommand
            With cmdBarang
                .Connection = SQL_Conn.Open()
                .CommandType = CommandType.Text
                .CommandText = "Select * From Barang WHERE " & Kolom & "=@Nilai"
                .Parameters.AddWithValue("@Nilai", Nilai)
            End With
            daBarang = New SqlClient.SqlDataAdapter(cmdBarang)
            ' dtBarang then holds every row with that exact value; CEK_Barang and CEK_Barang2 use
            ' only the first.
            daBarang.Fill(dsBarang, "MDT_Barang")
            dtBarang = dsBarang.Tables("MDT_Barang")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the item's name, unit and selling price (Barang.Harga) and proposes a quantity of 1.
    ''' </summary>
    Sub CEK_Barang()
        ' Looks up the item by exact code; an empty code finds nothing and shows the warning.
        SELECT_Barang("Kode", txtKodeBrg.Text)

        ' dtBarang stays Nothing if the lookup failed before its first fill, hence the check
        ' before Rows.
        If dtBarang IsNot Nothing AndAlso dtBarang.Rows.Count > 0 Then
            txtNamaBrg.Text = dtBarang.Rows(0).Item("Nama")
            txtSatuan.Text = dtBarang.Rows(0).Item("Satuan").ToString
            ' The price is shown with thousands separators; txtQty_KeyDown parses this same text
            ' back into Harga.
            txtHarga.Text = Format(CDec(dtBarang.Rows(0).Item("Harga")), "###,##0")
            ' A quantity of 1 is proposed; the subtotal is only computed when Enter is pressed in
            ' txtQty.
            txtQty.Text = 1
            txtQty.Select()
        Else
            Msg = MsgBox("Barang dengan kode " & txtKodeBrg.Text & " Tidak ditemukan. Masukkan kembali kode barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKodeBrg.SelectAll()
        End If
    End Sub
    Sub CEK_Barang2()
        ' Same lookup as CEK_Barang but by exact item name, filling the code instead of the name.
        SELECT_Barang("Nama", txtNamaBrg.Text)

        If dtBarang IsNot Nothing AndAlso dtBarang.Rows.Count > 0 Then
            txtKodeBrg.Text = dtBarang.Rows(0).Item("Kode")
            txtSatuan.Text = dtBarang.Rows(0).Item("Satuan").ToString
            txtHarga.Text = Format(CDec(dtBarang.Rows(0).Item("Harga")), "###,##0")
            txtQty.Text = 1
            txtQty.Select()
        Else
            Msg = MsgBox("Barang dengan Nama " & txtNamaBrg.Text & " Tidak ditemukan. Masukkan kembali Nama Barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKodeBrg.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Example: Harga 12,500 and Qty 3 give SubHarga 37,500, shown as "37,500". The format rounds
    ''' only the display, so Qty 1.5 at 1,001 keeps SubHarga 1,501.5 for the stored line.
    ''' </summary>
    Sub HITUNG()
        SubHarga = Harga * Qty
        txtHarga.Text = Format(CDec(Harga), "###,##0")
        txtSubHarga.Text = Format(CDec(SubHarga), "###,##0")
    End Sub
    ''' <summary>
    ''' Writes one line to ReturJual with the values captured at the last Enter in txtQty.
    ''' </summary>
    Sub INS_Detail()
        ' GET_IDx runs first so strIDx is the next index within this NoTrx.
        Call GET_IDx()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO ReturJual (NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,Harga,SubHarga,Keterangan,Lokasi)" & _
                            " VALUES(@NoTrx,@Tanggal,@Idx,@KodeBrg,@NamaBrg,@Qty,@Harga,@SubHarga,@Keterangan,@Lokasi)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            ' A line's date is the picker's value when the line is entered; the head row takes the
            ' picker's value again at Simpan.
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", CInt(strIDx))
            .Parameters.AddWithValue("@KodeBrg", txtKodeBrg.Text)
            .Parameters.AddWithValue("@NamaBrg", txtNamaBrg.Text)
            .Parameters.AddWithValue("@Qty", Qty)
            .Parameters.AddWithValue("@Harga", Harga)
            .Parameters.AddWithValue("@SubHarga", SubHarga)
            .Parameters.AddWithValue("@Keterangan", txtKet.Text)
            ' The location is the combo text as it stands; it is checked against Lokasi only when
            ' Enter is pressed in cboLocation.
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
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
    ''' Column order of ReturJualHead as Sales_Return_List reads it: NoTrx, Tanggal, Kode_Customer,
    ''' Nama_Customer, Nominal, Metode, Jurnal_ID, Jual_ID, Piutang_ID.
    ''' </summary>
    Sub UPDATE_ReturJual()
        ' Runs after INS_NUM, whose row this UPDATE finds by NoTrx; with no such row nothing is
        ' updated.
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Update ReturJualHead Set Tanggal=@Tanggal, Kode_Customer=@Kode_Customer, Nama_Customer=@Nama_Customer," & _
                            "Nominal=@Nominal, Metode=@Metode,Jurnal_ID=@Jurnal_ID,Jual_ID=@Jual_ID,Piutang_ID=@Piutang_ID " & _
                            "WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Kode_Customer", txtKode_C.Text)
            .Parameters.AddWithValue("@Nama_Customer", txtNama_C.Text)
            ' txtNominal must hold a number here; SUM_DB sets it after every line, and btnSimpan
            ' is enabled only once a line has been entered.
            .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Metode", cboMetode.Text)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Jual_ID", txtNoFakJual.Text)
            ' Only "Potong Nota" creates a receivable row, so a cash return stores "-".
            If cboMetode.Text = "Potong Nota" Then
                .Parameters.AddWithValue("@Piutang_ID", txtNoFakPiutang.Text)
            Else
                .Parameters.AddWithValue("@Piutang_ID", "-")
            End If
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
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
    ''' Clears only the item fields; the return number, customer and invoice stay, so the next line
    ''' joins the same return.
    ''' </summary>
    Sub CLEAR_TEXT()
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtQty.Text = ""
        txtHarga.Text = ""
        txtSubHarga.Text = ""
        txtKet.Text = ""
        txtKodeBrg.Select()
    End Sub
    ''' <summary>
    ''' Resets the whole form after a save: default customer "000", today's date, zero balance and
    ''' an empty grid.
    ''' </summary>
    Sub CLEAR_ALL_TEXT()
        ' txtNoTrx is blanked before the reload, so the grid empties.
        txtNoTrx.Text = ""
        dtTanggal.Text = Date.Today.Date
        txtKode_C.Text = "000"
        txtNama_C.Text = ""
        txtNoFakJual.Text = ""
        txtSalesman.Text = ""
        Sisa_Faktur = 0
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtQty.Text = ""
        txtHarga.Text = ""
        txtSubHarga.Text = ""
        txtKet.Text = ""
        txtNominal.Text = ""
        ' SELECT_ReturJual with a blank number finds no lines, and the grid is rebound to that
        ' empty table.
        SELECT_ReturJual()
        DGX_ReturJual()
        FORMAT_DGX()
        txtKodeBrg.Select()
    End Sub
    ''' <summary>
    ''' "Delete From DGX" removes the selected line (NoTrx and Idx from grid columns 0 and 2); any
    ''' other value removes every line of the current transaction.
    ''' </summary>
    Sub DEL_ReturJual()
        ' Deletes lines from ReturJual at once; the grid only changes when the caller reloads it.
        Dim cmdDel As New SqlClient.SqlCommand
        With cmdDel
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            If Status_Delete = "Delete From DGX" Then
                .CommandText = "DELETE FROM ReturJual WHERE NoTrx=@NoTrx AND Idx=@Idx"
                ' Reads the grid's current row, so the caller must make sure the grid has rows;
                ' DGX_KeyDown checks RowCount first.
                .Parameters.AddWithValue("@NoTrx", DGX(0, DGX.CurrentRow.Index).Value)
                .Parameters.AddWithValue("@Idx", DGX(2, DGX.CurrentRow.Index).Value)
            Else
                ' Used when the form is closed without saving, removing every line already written
                ' for this number.
                .CommandText = "DELETE FROM ReturJual WHERE NoTrx=@NoTrx"
                .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            End If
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
    ''' Loads every location into dsLokasi, which Sales_Return_Load binds to cboLocation.
    ''' </summary>
    Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlClient.SqlCommand
            With cmdLokasi
                .Connection = SQL_Conn.Open()
                .CommandType = CommandType.Text
                .CommandText = "Select * From Lokasi"
            End With
            daLokasi = New SqlClient.SqlDataAdapter(cmdLokasi)
            dsLokasi.Clear()
            daLokasi.Fill(dsLokasi, "MDT_Lokasi")
            SQL_Conn.Close()
            dtLokasi = dsLokasi.Tables("MDT_Lokasi")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Checks that cboLocation's text is an existing location code and stores the answer in
    ''' StatusLokasi.
    ''' </summary>
    Sub CEK_Lokasi()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Lokasi WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", cboLocation.Text)
            Try
                Reader = cmd.ExecuteReader()
                ' Read returns True when the query returned at least one row; any error is treated
                ' as not found.
                StatusLokasi = Reader.Read
            Catch ex As Exception
                StatusLokasi = False
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' On a match the customer's name is shown and focus moves to the invoice number; otherwise a
    ''' warning is shown and the code is selected for retyping.
    ''' </summary>
    Sub CEK_Customer()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Customer WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKode_C.Text)
        End With
        Try
            Reader = cmd.ExecuteReader()
            If Reader.Read Then
                txtNama_C.Text = Reader.Item("Nama")
                txtNoFakJual.Select()
            Else
                Msg = MsgBox("Customer dengan kode " & txtKode_C.Text & " Tidak ditemukan. Masukkan kembali kode Customer atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                txtKode_C.SelectAll()
            End If
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Puts the total of SubHarga over this return's lines into txtNominal, which the save then
    ''' uses for the head Nominal, the receivable, the balance and both journal amounts.
    ''' </summary>
    Sub SUM_DB()
        Dim cmdSumDB As New SqlClient.SqlCommand
        With cmdSumDB
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT SUM(SubHarga) FROM ReturJual WHERE NoTrx=@NoTrx"
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
        End With
        Try
            Reader = cmdSumDB.ExecuteReader
            ' SUM is NULL when there are no lines; CDec then throws and 0 is shown.
            While Reader.Read
                ' The aggregate returns one row, so this runs once.
                txtNominal.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
            End While
        Catch ex As Exception
            txtNominal.Text = Format(0, "###,##0")
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Loads the lines of the number in txtNoTrx; a blank or new number gives an empty table.
    ''' </summary>
    Sub SELECT_ReturJual()
        Try
            cmdReturJual = New SqlClient.SqlCommand
            With cmdReturJual
                .Connection = SQL_Conn.Open()
                .CommandType = CommandType.Text
                .CommandText = "SELECT * FROM ReturJual WHERE NoTrx=@NoTrx"
                .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            End With
            daReturJual = New SqlClient.SqlDataAdapter(cmdReturJual)
            ' Clearing the data set first keeps the grid from showing the earlier lines twice.
            dsReturJual.Clear()
            daReturJual.Fill(dsReturJual, "MDT_ReturJual")
            SQL_Conn.Close()
            dtReturJual = dsReturJual.Tables("MDT_ReturJual")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the grid to the table just loaded by SELECT_ReturJual, so it must run after that call.
    ''' </summary>
    Sub DGX_ReturJual()
        With DGX
            .DataSource = dsReturJual.DefaultViewManager
            .DataMember = "MDT_ReturJual"
        End With
    End Sub
    ''' <summary>
    ''' ReturJual columns: 0 NoTrx, 1 Tanggal, 2 Idx, 3 KodeBrg, 4 NamaBrg, 5 Qty, 6 Harga,
    ''' 7 SubHarga, 8 Keterangan, 9 Lokasi. The number and the date are the same on every line.
    ''' </summary>
    Sub FORMAT_DGX()
        ' Skips formatting when the bound table did not give all ten columns, since the steps
        ' below index up to column 9.
        If DGX.Columns.Count < 10 Then Exit Sub
        With DGX
            ' Cells cannot be typed into; lines are changed only by deleting them and entering
            ' them again.
            .EditMode = Windows.Forms.DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Visible = False
            .Columns(1).Visible = False
            .Columns(2).Width = 30
            .Columns(3).Width = 90
            .Columns(4).Width = 150
            ' Columns 5 to 7 (Qty, Harga, SubHarga) are right-aligned with thousands separators.
            For i As Integer = 5 To 7
                With .Columns(i)
                    .Width = 70
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0"
                End With
            Next
            .Columns(8).Width = 100
            .Columns(9).Width = 50
        End With
    End Sub
    ''' <summary>
    ''' The journal number is six date digits followed by a counter from 1001.
    ''' </summary>
    Sub GET_NUM_JURNAL()
        Dim NewID As Integer
        Dim cmdID As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx LIKE @Pattern", SQL_Conn.Open)
        cmdID.Parameters.AddWithValue("@Pattern", "%" & Format(dtTanggal.Value, "yyMMdd") & "%")
        Dim dr As Object = cmdID.ExecuteScalar
        Dim strID As String
        If dr Is DBNull.Value Then
            NewID = 1001
        Else
            strID = dr
            ' The first six characters are the date; e.g. the date followed by "1012" leaves 1012,
            ' and the next number ends in 1013.
            NewID = strID.Remove(0, 6)
            NewID = NewID + 1
        End If
        strID = Format(DateTime.Today.Date, "yyMMdd") & NewID.ToString
        txtJurnal_ID.Text = strID
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Inserts the journal head with only its number; UPDATE_HEAD_JURNAL fills the other columns
    ''' later. Both run only when Auto_Journal is on.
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
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Jurnal_Head SET " & _
                            "Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal " & _
                            "WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            ' Jenis_Trx "Auto" marks the entry as one written by this save rather than typed in by
            ' hand.
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            ' The head's Nominal equals the return total, which is also the debit and the credit
            ' of the two detail lines.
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
    ''' <summary>
    ''' Writes one journal line. The return is debited to the sales-return account (Idx 1) and
    ''' credited to cash or to the receivable (Idx 2), which keeps the entry balanced.
    ''' </summary>
    Sub INS_JURNAL_DETAIL(ByVal Idx As Integer, ByVal KodeAkun As String, ByVal NamaAkun As String, ByVal Debet As Decimal, ByVal Kredit As Decimal)
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", Idx)
            ' If() turns a Nothing account code into an empty string, because an ADO.NET parameter
            ' whose value is Nothing is not sent and the insert would fail.
            .Parameters.AddWithValue("@KodeAkun", If(KodeAkun, ""))
            .Parameters.AddWithValue("@NamaAkun", NamaAkun)
            .Parameters.AddWithValue("@Debet", Debet)
            .Parameters.AddWithValue("@Kredit", Kredit)
            ' The line text carries the journal number from txtJurnal_ID.
            .Parameters.AddWithValue("@Keterangan", "Retur Jual No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
                           "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Delete removes the current line from the database at once, after a Yes answer and only when
    ''' Editing is True; the grid, the total and the format are then reloaded in that order.
    ''' </summary>
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            If DGX.RowCount > 0 Then
                If Editing = True Then
                    Msg = MsgBox("Hapus?", MsgBoxStyle.YesNo, "Confirm")
                    If Msg = vbYes Then
                        Status_Delete = "Delete From DGX"
                        Call DEL_ReturJual()
                        SELECT_ReturJual()
                        DGX_ReturJual()
                        ' SUM_DB runs after the delete, so txtNominal shows the total of the lines
                        ' that remain.
                        SUM_DB()
                        FORMAT_DGX()
                    End If
                Else
                    MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Perubahan Data.", MsgBoxStyle.Exclamation)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter looks up the typed code; F5 opens the item search.
    ''' </summary>
    Private Sub txtKodeBrg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Barang()
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Enter looks up the typed name; F5 opens the item search.
    ''' </summary>
    Private Sub txtNamaBrg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNamaBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Barang2()
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Nothing happens on an empty quantity, so HITUNG never runs with a blank Qty.
    ''' </summary>
    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        If e.KeyCode = Keys.Enter And txtQty.Text <> "" Then
            ' The formatted price text such as "12,500" is converted implicitly to Double, which
            ' reads the thousands separator in the current culture.
            Harga = txtHarga.Text
            Qty = txtQty.Text
            HITUNG()
            txtKet.Focus()
        End If
    End Sub

    Private Sub txtKet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKet.KeyDown
        ' Each line is written to ReturJual as soon as Enter is pressed here, before Simpan.
        If e.KeyCode = Keys.Enter And txtKet.Text <> "" Then
            ' A line is written only when Keterangan holds text; after it the grid is reloaded and
            ' the total updated, then the item fields are cleared for the next line.
            Call INS_Detail()
            Call SELECT_ReturJual()
            Call DGX_ReturJual()
            Call FORMAT_DGX()
            Call SUM_DB()
            Call CLEAR_TEXT()
            ' Simpan stays disabled until at least one line has been written.
            btnSimpan.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Save order: head insert, journal head insert, head update, then for non-cash the receivable
    ''' and the invoice balance, then the journal lines, then reset and new numbers.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' A cash refund opens the drawer when a printer is configured and the drawer option is on.
        If cboMetode.Text = "Cash" And My.Settings.Printer_Name <> "No Printer" And My.Settings.Drawer = True Then Call OpenCashdrawer()

        ' INS_NUM must come before UPDATE_ReturJual, because the update finds the head row by
        ' NoTrx.
        INS_NUM()
        If My.Settings.Auto_Journal = True Then
            Call INS_NUM_JURNAL()
        End If

        Call UPDATE_ReturJual()
        ' Every method other than "Cash" writes a receivable row and lowers the invoice balance.
        If cboMetode.Text <> "Cash" Then
            Call INS_Piutang()
            ' If the receivable insert failed, the save stops here with the head already saved and
            ' the form left as it is.
            If Not Piutang_Tersimpan Then Exit Sub
            Call UPDATE_JualHead()
        End If
        If My.Settings.Auto_Journal = True Then
            Call UPDATE_HEAD_JURNAL()
            INS_JURNAL_DETAIL(1, MDI_Parent.Biaya_Retur, "Retur Penjualan", Convert.ToDecimal(txtNominal.Text), 0)
            If cboMetode.Text = "Cash" Then
                INS_JURNAL_DETAIL(2, MDI_Parent.Kas, "Kas", 0, Convert.ToDecimal(txtNominal.Text))
            Else
                INS_JURNAL_DETAIL(2, MDI_Parent.Piutang, "Piutang Dagang", 0, Convert.ToDecimal(txtNominal.Text))
            End If
        End If
        ' This must run before the new numbers are generated, because it blanks txtNoTrx.
        Call CLEAR_ALL_TEXT()
        MsgBox("Data Tersimpan", MsgBoxStyle.Information)

        ' New numbers are generated from the tables, so the just-saved return, journal and
        ' receivable numbers are counted and the next ones are one higher.
        GET_NUM()
        GET_NUM_JURNAL()
        GET_NUM_Piutang()
        ' CLEAR_ALL_TEXT set the customer code back to "000"; this lookup shows that customer's
        ' name again.
        CEK_Customer()
        btnSimpan.Enabled = False
        ' An open return list is refreshed so it shows the new return.
        If Sales_Return_List IsNot Nothing AndAlso Sales_Return_List.Visible Then Sales_Return_List.btnRefresh.PerformClick()
        txtKodeBrg.Select()
    End Sub

    ''' <summary>
    ''' The form is shortened if it would be taller than the main window less the ribbon, the status
    ''' strip and 30 pixels.
    ''' </summary>
    Private Sub Sales_Return_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Size.Height > ((MDI_Parent.Height - MDI_Parent.ribbonControl.Height) - MDI_Parent.StatusStrip.Height) - 30 Then
            Me.Size = New Size(Me.Width, ((MDI_Parent.Height - MDI_Parent.ribbonControl.Height) - MDI_Parent.StatusStrip.Height) - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' The Style setting picks the back colour; FORMAT_DGX later reuses Me.BackColor for
        ' alternating grid rows.
        If My.Settings.Style = 0 Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        ElseIf My.Settings.Style = 1 Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        ElseIf My.Settings.Style = 2 Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        ElseIf My.Settings.Style = 3 Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        ElseIf My.Settings.Style = 4 Then
            Me.BackColor = Color.WhiteSmoke
        ElseIf My.Settings.Style = 5 Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        ElseIf My.Settings.Style = 6 Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        ElseIf My.Settings.Style = 7 Then
            Me.BackColor = Color.WhiteSmoke
        ElseIf My.Settings.Style = 8 Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        ElseIf My.Settings.Style = 9 Then
            Me.BackColor = Color.White
        End If

        ' The Theme setting picks the background image; a theme name not listed here leaves the
        ' designer's image in place.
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
        ' Locations are loaded before cboLocation is bound, and the default location from the
        ' settings is then shown.
        SELECT_Lokasi()
        With cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            .Text = My.Settings.Location
        End With
        With cboMetode
            .Items.Clear()
            .Items.Add("Cash")
            .Items.Add("Potong Nota")
            ' A note deduction is the default method.
            .Text = "Potong Nota"
        End With

        ' The first numbers are generated at load; GET_NUM_JURNAL and GET_NUM_Piutang use the
        ' picker's date as it stands when the form opens.
        Call GET_NUM()
        Call GET_NUM_JURNAL()
        Call GET_NUM_Piutang()
        btnSimpan.Text = "Simpan"
        btnSimpan.Enabled = False
        Sisa_Faktur = 0
        ' Looks up the default customer "000" so that its name is shown on open.
        txtKode_C.Text = "000"
        CEK_Customer()
        txtKode_C.Select()

        ' With one location only, the combo is locked on the default location.
        If My.Settings.MultiLocation = False Then
            cboLocation.Enabled = False
        End If

        If My.Settings.PopulateCombo = True Then
            ' DoEvents lets the form finish painting before the possibly long Barang load.
            Application.DoEvents()
            Call Populate_Combo()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Lines are stored once entered, so cancelling with rows in the grid deletes them.
        If DGX.RowCount > 0 Then
            Msg = MsgBox("Data belum Tersimpan. Batalkan Transaksi?", MsgBoxStyle.YesNo)
            If Msg = vbYes Then
                Status_Delete = "Delete All"
                Call DEL_ReturJual()
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        ' Only digits, the decimal point and Backspace (code 8) are let through; any other typed
        ' character is replaced.
        If InStr("0123456789.", CStr(e.KeyChar)) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKodeBrg.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter checks that the location exists and then moves to the quantity with 1 proposed; an
    ''' unknown code shows an error and keeps focus.
    ''' </summary>
    Private Sub cboLocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLocation.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call CEK_Lokasi()
            If StatusLokasi = True Then
                txtQty.Text = 1
                txtQty.Select()
            Else
                MsgBox("Lokasi Tidak Tersedia", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The item search opens as a non-modal MDI child, so this form stays open while searching.
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Barang
            .MdiParent = MDI_Parent
            .Status = "Sales_Return"
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnCariCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariCustomer.Click
        With Find_Customer
            .Status = "Sales_Return"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Enter looks up the customer code; F4 or F5 opens the customer search.
    ''' </summary>
    Private Sub txtKode_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Customer()
        ElseIf e.KeyCode = Keys.F4 Or e.KeyCode = Keys.F5 Then
            btnCariCustomer.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The invoice list opens as a non-modal MDI child with Status_Form "From Sales_Return".
    ''' </summary>
    Private Sub btnCariFaktur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariFaktur.Click
        With Sales_List_Faktur
            .Status_Form = "From Sales_Return"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
