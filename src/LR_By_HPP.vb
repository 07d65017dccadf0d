' Records a change in an item's cost price (HPP) and posts the resulting stock gain or loss as a
' two-line journal. On load the form reserves a transaction number in LR_By_HPP and a journal
' number in Jurnal_Head by inserting rows that hold only those numbers. Saving fills those rows
' and adds the journal details, while a zero difference, cancel or closing deletes them. Entering
' an item code loads its cost, prices and total stock; entering a new cost sets Selisih and
' Subtotal_Selisih in shared fields that the save methods later read. Database methods take their
' connection from SQL_Conn.Open and call SQL_Conn.Close when done, and FIRST_LOAD runs again after
' each save or cancel to reserve fresh numbers.
Imports System.Data.SqlClient
Public Class LR_By_HPP
    ''' <summary>
    ''' Set by the calling form. After a save, "Purchase" or "Input Barang" refreshes that form's
    ''' item and closes this one, and "Pecah Stock" re-enables that form's save button.
    ''' </summary>
    Public Status_LR_HPP As String
    Dim cmdLR_By_HPP As SqlCommand
    ''' <summary>
    ''' Values of the entry in progress: HPP_Lama comes from the item lookup, HPP_Baru from the new
    ''' cost box, Qty from the stock sum, and Selisih and Subtotal_Selisih from HITUNG_LR_By_HPP.
    ''' UPDATE_LR_By_HPP and the journal methods read these rather than the text boxes.
    ''' </summary>
    Dim HPP_Lama, HPP_Baru, Selisih, Qty, Subtotal_Selisih As Double
    Dim Status_HPP As String
    Dim cmdStock As SqlCommand
    Dim Status_Jurnal As String
    Dim Persen, PPN_Val, PPN_Dec As Double
    ''' <summary>
    ''' Holds which cost box last got focus ("HPP" or "HPP Incl"), so only the box being typed in
    ''' pushes its value into the other.
    ''' </summary>
    Dim Source As String
    Sub New()
        MyBase.New

        ' Turns the tax percentage into a multiplier: a setting of 10 gives PPN_Val 1.1 and
        ' PPN_Dec 0.1.
        PPN_Val = 1 + (My.Settings.PPN_Val / 100)
        PPN_Dec = PPN_Val - 1
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both numbers are reserved first so their rows exist for the later UPDATEs to fill. The grid
    ''' is reloaded after INS_NUM, so the new number-only row shows in it too. Save stays disabled
    ''' until a new cost is entered.
    ''' </summary>
    Sub FIRST_LOAD()
        GET_NUM()
        INS_NUM()
        GET_NUM_JURNAL()
        INS_NUM_JURNAL()
        btnSimpan.Enabled = False
        ' Without tax there is no tax-inclusive cost to enter, so that box and its label are
        ' hidden.
        If My.Settings.PPN = False Then
            lblInclPPN.Visible = False
            txtHPPIncl.Visible = False
        End If
        txtKodeBarang.Focus()
        SELECT_LR_By_HPP()
        DGX_LR_By_HPP()
        FORMAT_DGX()
    End Sub
    Sub FORMAT_DGX()
        ' Users cannot edit the grid. Column positions follow the column order that SELECT *
        ' returns for LR_By_HPP. Alternating rows take the form's back colour, which
        ' LR_By_HPP_Load sets before FIRST_LOAD runs.
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor

            .Columns(0).Width = 80 'No 
            .Columns(1).Width = 70
            ' Amount columns show whole numbers with group separators, so 12500.4 displays as
            ' 12,500.
            With .Columns(3) 'H Lama
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(4) 'H Baru
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(5) 'Selisih
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(6) 'Qty
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(7) 'Sub.LR
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
        End With
    End Sub
    Sub GET_NUM() 'Fungsi Buat Generate Nomor Update Terakhir
        Dim Last_Num As Integer 'Deklarasi Variabel
        ' Finds today's highest number under the yyyyMMdd prefix; the LIKE pattern matches the
        ' date anywhere in NoTrx.
        Dim cmdGenerate As New SqlCommand(("SELECT MAX([NoTrx]) AS MaxID FROM LR_By_HPP WHERE NoTrx LIKE '%" & Format(Today, "yyyyMMdd") & "%'"), SQL_Conn.Open)
        Dim Reader As Object = cmdGenerate.ExecuteScalar 'Membaca Nomor Urut Terakhir di tabel
        ' When no number exists yet for today, the counter starts at 1001.
        If Reader Is DBNull.Value Then : Last_Num = 1001 'Jika Reader Kosong
        Else : With Reader
                Dim Num As String = Reader 'Mengambil Data Terakhir
                ' Drops the 8 date characters and adds one, so if today's highest number ends in
                ' 1005, the next one ends in 1006.
                Last_Num = CInt(Num.Remove(0, 8))
                Last_Num = Last_Num + 1 'Menambah Angka Desimal Terakhir
            End With
        End If
        Dim NoTrx As String = Format(Date.Today, "yyyyMMdd") & Last_Num.ToString
        txtNoTrx.Text = NoTrx
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Inserts a row holding only the number, which reserves it. UPDATE_LR_By_HPP later fills the
    ''' row by NoTrx, and DELETE_LR_By_HPP removes it if nothing is saved.
    ''' </summary>
    Sub INS_NUM()
        cmdLR_By_HPP = New SqlCommand
        With cmdLR_By_HPP
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into LR_By_HPP(NoTrx)" _
           & "VALUES(@NoTrx)"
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
    Sub SELECT_Barang()
        Try
            ' From the second lookup on, dtBarang is the same table that Fill adds rows to.
            ' Emptying it first keeps rows from the previous item from staying in it.
            dtBarang.Clear()
            cmdBarang = New SqlCommand
            With cmdBarang
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLBarang
                .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
            End With
            daBarang = New SqlDataAdapter(cmdBarang)
            daBarang.Fill(dsBarang, "MDT_Barang")
            dtBarang = dsBarang.Tables("MDT_Barang")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the found item's name, cost and prices to the boxes, then overwrites each box with a
    ''' whole-number display text.
    ''' </summary>
    Sub CEK_Barang()
        strSQLBarang = "Select * From Barang WHERE Kode=@Kode"
        SELECT_Barang()
        If dtBarang.Rows.Count > 0 Then
            With txtNamaBarang
                .DataBindings.Clear()
                .DataBindings.Add("Text", dtBarang, "Nama")
            End With
            With txtHPP_Lama
                .DataBindings.Clear()
                .DataBindings.Add("Text", dtBarang, "HPP")
                .Text = Format(CDec(txtHPP_Lama.Text), "###,##0")
            End With
            ' HPP_Lama is parsed from the displayed text, so it carries the rounded value: a
            ' stored 12500.6 shows as 12,501 and becomes 12501.
            HPP_Lama = CDbl(txtHPP_Lama.Text)
            txtHPP_Baru.Focus()
            With txtHarga_G
                .DataBindings.Clear()
                .DataBindings.Add("Text", dtBarang, "Harga_G")
                .Text = Format(CDec(txtHarga_G.Text), "###,##0")
            End With
            With txtHarga
                .DataBindings.Clear()
                .DataBindings.Add("Text", dtBarang, "Harga")
                .Text = Format(CDec(txtHarga.Text), "###,##0")
            End With
            With txtHarga_GS
                .DataBindings.Clear()
                .DataBindings.Add("Text", dtBarang, "Harga_GS")
                .Text = Format(CDec(txtHarga_GS.Text), "###,##0")
            End With
        Else
            Msg = MsgBox("Barang dengan kode " & txtKodeBarang.Text & " Tidak ditemukan. Masukkan kembali kode barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            ' Selecting the code lets the user type over it straight away.
            txtKodeBarang.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Writes the new cost and the three prices exactly as the boxes show them, so that formatted
    ''' text must parse as a number under the current culture. It also sets Status and Stocked to
    ''' '1'. Both save branches call this method, so the item is updated even when the difference is
    ''' zero.
    ''' </summary>
    Sub UPDATE_Barang()
        cmdBarang = New SqlCommand
        With cmdBarang
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Barang SET " _
                         & "HPP=@HPP," _
                         & "Harga_G=@Harga_G," _
                         & "Harga=@Harga," _
                         & "Harga_GS=@Harga_GS," _
                         & "Status='1'," _
                         & "Stocked='1' " _
            & "WHERE Kode=@Kode"
            .Parameters.Clear()
            .Parameters.AddWithValue("@HPP", Convert.ToDecimal(txtHPP_Baru.Text))
            .Parameters.AddWithValue("@Harga_G", Convert.ToDecimal(txtHarga_G.Text))
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(txtHarga.Text))
            .Parameters.AddWithValue("@Harga_GS", Convert.ToDecimal(txtHarga_GS.Text))
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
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
    ''' SUM over all of the item's locations returns a single row, so the loop body runs once and
    ''' Qty ends up as the total stock in Lokasi_Stock.
    ''' </summary>
    Sub CEK_Stock()
        cmdStock = New SqlCommand
        With cmdStock
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .CommandText = "SELECT Sum(Stock) FROM Lokasi_Stock WHERE Kode=@KodeBrg"
        End With
        Reader = cmdStock.ExecuteReader
        While Reader.Read
            ' An item with no stock rows gives NULL, which counts as no stock.
            Qty = If(IsDBNull(Reader.GetValue(0)), 0, CDbl(Reader.GetValue(0)))
            txtQty.Text = Format(CDec(Qty), "###,##0")
        End While
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Profit or loss from revaluing the stock on hand. With an old cost of 10,000, a new cost of
    ''' 12,000 and a Qty of 5, Selisih is 2,000 and Subtotal_Selisih is 10,000. A lower cost gives
    ''' negative values.
    ''' </summary>
    Sub HITUNG_LR_By_HPP()
        Selisih = HPP_Baru - HPP_Lama
        Subtotal_Selisih = Selisih * Qty
        txtSelisih.Text = Format(CDec(Selisih), "###,##0")
        txtSubtotal.Text = Format(CDec(Subtotal_Selisih), "###,##0")
    End Sub
    ''' <summary>
    ''' Fills the row that INS_NUM reserved and links it to the journal number in txtJurnal_ID, so
    ''' the two records can be matched.
    ''' </summary>
    Sub UPDATE_LR_By_HPP()
        cmdLR_By_HPP = New SqlCommand
        With cmdLR_By_HPP
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE LR_By_HPP SET " _
                            & "Tanggal=@Tanggal," _
                            & "KodeBrg=@KodeBrg," _
                            & "HPP_Lama=@HPP_Lama," _
                            & "HPP_Baru=@HPP_Baru," _
                            & "Selisih=@Selisih," _
                            & "Qty=@Qty," _
                            & "Subtotal=@Subtotal," _
                            & "Jurnal_ID=@Jurnal_ID " _
                            & "WHERE NoTrx=@NoTrx"

            .Parameters.Clear()
            .Parameters.AddWithValue("@Tanggal", Date.Today.Date)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@HPP_Lama", Convert.ToDecimal(HPP_Lama))
            .Parameters.AddWithValue("@HPP_Baru", Convert.ToDecimal(HPP_Baru))
            .Parameters.AddWithValue("@Selisih", Convert.ToDecimal(Selisih))
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(Qty))
            .Parameters.AddWithValue("@Subtotal", Convert.ToDecimal(Subtotal_Selisih))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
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
    ''' Only the boxes are emptied. HPP_Lama, HPP_Baru, Qty, Selisih and Subtotal_Selisih keep their
    ''' values until the next lookup and cost entry overwrite them.
    ''' </summary>
    Sub CLEAR_TEXT()
        txtKodeBarang.Text = ""
        txtNamaBarang.Text = ""
        txtHPP_Lama.Text = ""
        txtHPP_Baru.Text = ""
        txtHPPIncl.Text = ""
        txtSelisih.Text = ""
        txtQty.Text = ""
        txtSubtotal.Text = ""
        txtHarga.Text = ""
        txtHarga_G.Text = ""
        txtHarga_GS.Text = ""
    End Sub
    ''' <summary>
    ''' Loads every LR_By_HPP row, including the number-only rows reserved by this or other open
    ''' forms, sorted by NoTrx.
    ''' </summary>
    Sub SELECT_LR_By_HPP()
        Try
            dtLR_By_HPP.Clear()
            cmdLR_By_HPP = New SqlCommand
            With cmdLR_By_HPP
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "SELECT* FROM LR_By_HPP ORDER BY NoTrx"
            End With
            daLR_By_HPP = New SqlDataAdapter(cmdLR_By_HPP)
            daLR_By_HPP.Fill(dsLR_By_HPP, "MDT_LR_By_HPP")
            dtLR_By_HPP = dsLR_By_HPP.Tables("MDT_LR_By_HPP")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the grid through the data set's view manager to the table that SELECT_LR_By_HPP fills.
    ''' </summary>
    Sub DGX_LR_By_HPP()
        With DGX
            .DataSource = dsLR_By_HPP.DefaultViewManager
            .DataMember = "MDT_LR_By_HPP"
        End With
    End Sub

    ''' <summary>
    ''' Removes the row for the current NoTrx. Cancel, close and a zero-difference save call it to
    ''' drop the reservation.
    ''' </summary>
    Sub DELETE_LR_By_HPP()
        Dim cmdLR_By_HPP As New SqlCommand
        With cmdLR_By_HPP
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM LR_By_HPP WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
        End With
        Try
            cmdLR_By_HPP.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Shifts all three selling prices by the cost difference: a price of 15,000 with a Selisih of
    ''' 2,000 becomes 17,000, and a Selisih of -2,000 gives 13,000.
    ''' </summary>
    Sub HITUNG_H_Jual()
        txtHarga_G.Text = Format(CDec(CDbl(txtHarga_G.Text) + Selisih), "###,##0")
        txtHarga.Text = Format(CDec(CDbl(txtHarga.Text) + Selisih), "###,##0")
        txtHarga_GS.Text = Format(CDec(CDbl(txtHarga_GS.Text) + Selisih), "###,##0")
    End Sub
    ''' <summary>
    ''' Uses the same scheme as GET_NUM but with a 6-character yyMMdd prefix. If today's highest
    ''' journal number ends in 1005, Remove(0, 6) leaves 1005 and the new number ends in 1006.
    ''' </summary>
    Sub GET_NUM_JURNAL() 'Fungsi Buat Generate Nomor Update Terakhir
        Dim Last_Num As Integer 'Deklarasi Variabel
        Dim cmdGenerate As New SqlCommand(("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE '%" & Format(Date.Today.Date, "yyMMdd") & "%'"), SQL_Conn.Open)
        Dim Reader As Object = cmdGenerate.ExecuteScalar 'Membaca Nomor Urut Terakhir di tabel
        If Reader Is DBNull.Value Then : Last_Num = 1001 'Jika Reader Kosong
        Else : With Reader
                Dim Num As String = Reader 'Mengambil Data Terakhir
                Last_Num = CInt(Num.Remove(0, 6))
                Last_Num = Last_Num + 1 'Menambah Angka Desimal Terakhir
            End With
        End If
        Dim NoTrx As String = Format(Date.Today.Date, "yyMMdd") & Last_Num.ToString
        txtJurnal_ID.Text = NoTrx
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Reserves the journal number with an otherwise empty Jurnal_Head row, which
    ''' UPDATE_HEAD_JURNAL later fills.
    ''' </summary>
    Sub INS_NUM_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx) " _
           & "VALUES(@No_Trx)"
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
    ''' Nominal is stored as a positive amount, so a Subtotal_Selisih of -10,000 is written as
    ''' 10,000. Whether it is a gain or a loss shows only in which accounts the two detail lines
    ''' use.
    ''' </summary>
    Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Jurnal_Head SET No_Trx=@No_Trx,Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", Date.Today.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            If Subtotal_Selisih < 0 Then
                .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(-Subtotal_Selisih))
            Else
                .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(Subtotal_Selisih))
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
    ''' Removes the reserved journal head; cancel, close and a zero-difference save call it.
    ''' </summary>
    Sub DELETE_HEAD_JURNAL()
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
    ''' Removes any detail lines under the current journal number.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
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
    ''' <summary>
    ''' Sets Status_Jurnal to "Edit" when any detail line exists for the journal number and to "New"
    ''' otherwise. If the query throws, the error is ignored and Status_Jurnal keeps its earlier
    ''' value.
    ''' </summary>
    Sub CEK_DETAIL_JURNAL()
        cmdDetail = New SqlCommand
        With cmdDetail
            .Connection = SQL_Conn.Open
            .CommandText = "Select (No_Trx) From Jurnal_Detail WHERE No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
        End With
        Try
            Reader = cmdDetail.ExecuteReader
            If Reader.Read Then
                Status_Jurnal = "Edit"
            Else
                Status_Jurnal = "New"
            End If
        Catch ex As Exception

        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' First journal line (Idx 1). A loss debits the Biaya_HPP account and a gain credits the
    ''' Pendapatan_HPP account, in both cases for the absolute subtotal.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Penyesuaian()
        Dim cmdJurnal_Detail As New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", Date.Today.Date)
            .Parameters.AddWithValue("@Idx", 1)
            If Subtotal_Selisih < 0 Then
                .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Biaya_HPP)
                .Parameters.AddWithValue("@NamaAkun", "Biaya Penurunan Harga Pasar")
                .Parameters.AddWithValue("@Debet", -Subtotal_Selisih)
                .Parameters.AddWithValue("@Kredit", 0)
            Else
                .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Pendapatan_HPP)
                .Parameters.AddWithValue("@NamaAkun", "Pendapatan Kenaikan Harga Pasar")
                .Parameters.AddWithValue("@Debet", 0)
                .Parameters.AddWithValue("@Kredit", Subtotal_Selisih)
            End If
            .Parameters.AddWithValue("@Keterangan", "Penyesuaian Stok No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" _
                             & "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
        End With
        Try
            cmdJurnal_Detail.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Second journal line (Idx 2), on the opposite side to the first, so the entry balances. For a
    ''' subtotal of -10,000, the expense is debited 10,000 and inventory is credited 10,000. For
    ''' +10,000, inventory is debited and income is credited.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Persediaan()
        Dim cmdJurnal_Detail As New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", Date.Today.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Persediaan)
            .Parameters.AddWithValue("@NamaAkun", "Persediaan Barang")
            If Subtotal_Selisih < 0 Then
                .Parameters.AddWithValue("@Debet", 0)
                .Parameters.AddWithValue("@Kredit", -Subtotal_Selisih)
            Else
                .Parameters.AddWithValue("@Debet", Subtotal_Selisih)
                .Parameters.AddWithValue("@Kredit", 0)
            End If
            .Parameters.AddWithValue("@Keterangan", "Penyesuaian Stok No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" _
                             & "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
        End With
        Try
            cmdJurnal_Detail.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Drops the reservations still held. After a save, FIRST_LOAD has already reserved fresh
    ''' numbers, so only those unused rows go and the saved ones stay.
    ''' </summary>
    Private Sub LR_By_HPP_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        DELETE_LR_By_HPP()
        DELETE_HEAD_JURNAL()
    End Sub
    Private Sub LR_By_HPP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Keeps the form inside the parent window's area between the ribbon and the status strip,
        ' with 30 pixels to spare.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        ' Each style index from 0 to 9 picks a matching form back colour; other values keep the
        ' designer colour.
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
        ' The theme setting chooses the background image; "Green Doted" is tiled and the others
        ' are stretched.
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
        ' Runs last so that FORMAT_DGX picks up the back colour chosen above.
        FIRST_LOAD()
    End Sub
    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' CEK_Stock runs even when the lookup finds no item, so Qty and the stock box are
            ' still refreshed for the typed code.
            CEK_Barang()
            CEK_Stock()
        End If
    End Sub

    ''' <summary>
    ''' With an empty box nothing happens, so Save stays disabled until a cost is entered.
    ''' </summary>
    Private Sub txtHPP_Baru_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHPP_Baru.KeyDown
        If e.KeyCode = Keys.Enter And txtHPP_Baru.Text <> "" Then
            HPP_Baru = CDbl(txtHPP_Baru.Text)
            ' Reformatting raises TextChanged, and because focus set Source to "HPP", the
            ' tax-inclusive box is refreshed from this value.
            txtHPP_Baru.Text = Format(CDec(txtHPP_Baru.Text), "###,##0")
            HITUNG_LR_By_HPP()
            If My.Settings.PPN Then
                ' Suggests prices from the new cost. With a cost of 10,000, tax of 10 and a
                ' Ratio_HJ of 1.2, Harga is 13,200. The boxes stay unformatted until Enter is
                ' pressed in each one.
                txtHarga.Text = HPP_Baru * PPN_Val * Convert.ToDouble(My.Settings.Ratio_HJ)
                txtHarga_G.Text = HPP_Baru * PPN_Val * Convert.ToDouble(My.Settings.Ratio_HG)
                ' The Harga_GS price starts as a copy of the Harga_G price.
                txtHarga_GS.Text = txtHarga_G.Text
            Else
                txtHarga.Text = HPP_Baru * Convert.ToDouble(My.Settings.Ratio_HJ)
                txtHarga_G.Text = HPP_Baru * Convert.ToDouble(My.Settings.Ratio_HG)
                txtHarga_GS.Text = txtHarga_G.Text
            End If
            txtHarga.Select()
            btnSimpan.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' On this path the user types the tax-inclusive cost, and txtHPPIncl_TextChanged has already
    ''' written the tax-free cost into txtHPP_Baru.
    ''' </summary>
    Private Sub txtHPPIncl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHPPIncl.KeyDown
        If e.KeyCode = Keys.Enter And txtHPP_Baru.Text <> "" Then
            ' HPP_Baru is read before the reformat below raises TextChanged and rewrites
            ' txtHPP_Baru again.
            HPP_Baru = CDbl(txtHPP_Baru.Text)
            txtHPPIncl.Text = Format(CDec(txtHPPIncl.Text), "###,##0")

            HITUNG_LR_By_HPP()
            ' Unlike the tax-free path, prices are not rebuilt from ratios. They are only shifted
            ' by Selisih if the user agrees, and otherwise stay as loaded.
            Msg = MsgBox("Naikkan Harga Jual Senilai " & Format(CDec(Selisih), "###,##0") & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If Msg = vbYes Then
                HITUNG_H_Jual()
            End If
            txtHarga.Select()
            btnSimpan.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter reformats the price and moves on through Harga, Harga_G and Harga_GS to the save
    ''' button.
    ''' </summary>
    Private Sub txtHJ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHarga.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtHarga.Text = Format(CDec(txtHarga.Text), "###,##0")
            txtHarga_G.Select()
        End If
    End Sub

    Private Sub txtHG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHarga_G.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtHarga_G.Text = Format(CDec(txtHarga_G.Text), "###,##0")
            txtHarga_GS.Select()
        End If
    End Sub

    Private Sub txtHarga_GS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHarga_GS.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtHarga_GS.Text = Format(CDec(txtHarga_GS.Text), "###,##0")
            ' Save needs the new cost's difference; without it the prices are only reformatted.
            btnSimpan.Enabled = txtSubtotal.Text <> ""
            btnSimpan.Focus()
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' A nonzero difference is posted: the item first, then the reserved LR row, the journal
        ' head, and the two detail lines that read Subtotal_Selisih.
        If CDbl(txtSubtotal.Text) <> 0 Then
            UPDATE_Barang()
            UPDATE_LR_By_HPP()
            UPDATE_HEAD_JURNAL()
            INS_JURNAL_DETAIL_Penyesuaian()
            INS_JURNAL_DETAIL_Persediaan()
            CLEAR_TEXT()
            FIRST_LOAD()
        Else
            ' A zero difference has nothing to post, so only the item is updated and the reserved
            ' rows are removed before FIRST_LOAD reserves new ones.
            UPDATE_Barang()
            DELETE_LR_By_HPP()
            DELETE_HEAD_JURNAL()
            DELETE_DETAIL_JURNAL()
            CLEAR_TEXT()
            FIRST_LOAD()
        End If
        If Status_LR_HPP = "Purchase" Then
            Purchase.CEK_Barang()
            ' Closing raises FormClosed, which removes the numbers that FIRST_LOAD has just
            ' reserved.
            Me.Close()
        ElseIf Status_LR_HPP = "Input Barang" Then
            Barang.CEK_Barang()
            Me.Close()
        ElseIf Status_LR_HPP = "Pecah Stock" Then
            Pecah_Stock.btnSimpan.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Discards the current entry and its reservations, then reserves fresh numbers for a new
    ''' entry.
    ''' </summary>
    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        DELETE_LR_By_HPP()
        DELETE_HEAD_JURNAL()
        DELETE_DETAIL_JURNAL()
        CLEAR_TEXT()
        FIRST_LOAD()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Source check stops the two TextChanged handlers from feeding each other. A cost of
    ''' 10,000 with PPN_Val 1.1 shows 11,000 in the tax-inclusive box.
    ''' </summary>
    Private Sub txtHPP_Baru_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHPP_Baru.TextChanged
        If Source = "HPP Incl" Then
            Exit Sub
        End If
        If txtHPP_Baru.Text = "" Then
            txtHPPIncl.Text = Format(CDec(0), "###,##0")
        Else
            Dim HPPIncl As Double = CDbl(txtHPP_Baru.Text) * PPN_Val
            txtHPPIncl.Text = Format(CDec(HPPIncl), "###,##0")
        End If
    End Sub

    ''' <summary>
    ''' Reverse of the conversion above: 11,000 divided by a PPN_Val of 1.1 puts 10,000 into the new
    ''' cost box.
    ''' </summary>
    Private Sub txtHPPIncl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHPPIncl.TextChanged
        If Source = "HPP" Then
            Exit Sub
        End If
        If txtHPPIncl.Text = "" Then
            txtHPP_Baru.Text = Format(CDec(0), "###,##0")
        Else
            Dim HPP As Double = CDbl(txtHPPIncl.Text) / PPN_Val
            txtHPP_Baru.Text = Format(CDec(HPP), "###,##0")
        End If
    End Sub

    Private Sub txtHPP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHPP_Baru.GotFocus
        Source = "HPP"
    End Sub

    Private Sub txtHPPIncl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHPPIncl.GotFocus
        Source = "HPP Incl"
    End Sub
End Class
