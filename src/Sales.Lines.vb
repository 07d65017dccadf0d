Imports System.Data.SqlClient

''' <summary>
''' The data members of the cashier sale (POS): numbers, look-ups, the line entry chain, the grid
''' and its totals, and the writes of a saved, pending or cancelled sale. They follow the members of
''' the same names in Sales_Faktur and Sales_Order, fitted to this form's controls: there is no
''' location box (lines go to My.Settings.Location), no due date and no salesman.
''' </summary>
Partial Public Class Sales
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Nomor"
    ''' <summary>
    ''' POS numbers are the terminal ID + yyMMdd + a three-digit counter, without the "F" of the
    ''' invoice forms, so Sales_List_Pending finds them by the terminal prefix. Example: "01" on
    ''' 14 Dec 2026 after 01261214007 gives 01261214008.
    ''' </summary>
    Public Sub GET_NUM()
        Dim Number As Integer
        Dim Prefix As String = My.Settings.Terminal_ID & Format(Date.Today, "yyMMdd")
        Dim cmd As New SqlCommand("SELECT MAX([NoFaktur]) AS MaxID FROM JualHead WHERE NoFaktur LIKE @Pattern", SQL_Conn.Open)
        cmd.Parameters.AddWithValue("@Pattern", Prefix & "%")
        Dim val As Object = cmd.ExecuteScalar
        If val Is Nothing OrElse val Is DBNull.Value Then
            Number = 1
        Else
            Number = CStr(val).Remove(0, Prefix.Length)
            Number = Number + 1
        End If
        txtNoFak.Text = Prefix & Format(Number, "000")
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reserves the number with a header that holds only NoFaktur; the save fills it in.
    ''' </summary>
    Public Sub INS_NUM()
        cmdJualHead = New SqlCommand
        With cmdJualHead
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into JualHead(NoFaktur)VALUES(@NoFaktur)"
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Journal numbers are yyMMdd + a counter from 1001, shared with the other forms' journals.
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        Dim Num As Integer
        Dim cmd As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx LIKE @Pattern", SQL_Conn.Open)
        cmd.Parameters.AddWithValue("@Pattern", "%" & Format(Date.Today, "yyMMdd") & "%")
        Dim ID As Object = cmd.ExecuteScalar()
        If ID Is Nothing OrElse ID Is DBNull.Value Then
            Num = 1001
        Else
            Num = CStr(ID).Remove(0, 6)
            Num = Num + 1
        End If
        txtJurnal_ID.Text = Format(Date.Today, "yyMMdd") & Num.ToString
        SQL_Conn.Close()
    End Sub

    Public Sub INS_NUM_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx) VALUES(@No_Trx)"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' The head amount is the sales total plus the cost total, as in Sales_Faktur.
    ''' </summary>
    Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Jurnal_Head SET Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", Total + TotalHPP)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
#End Region

#Region "Cek"
    ''' <summary>
    ''' Loads the member and their price tier. If lines were already entered, the cashier may
    ''' reprice them to the new tier.
    ''' </summary>
    Public Sub CEK_Customer()
        Dim cmdCustomer As New SqlCommand
        With cmdCustomer
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Customer_Detail WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKode_C.Text)
        End With
        Try
            Reader = cmdCustomer.ExecuteReader()
            If Reader.Read() Then
                txtNama_C.Text = Reader("Nama") & ""
                txtAlamatCustomer.Text = Reader("Alamat") & ""
                Alamat_C = Reader("Alamat") & ""
                Regions = Reader("Telepon") & ""
                cboHarga.Text = Reader("TipeHarga") & ""
                SQL_Conn.Close()
                If DGX.RowCount > 0 Then
                    Msg = MsgBox("Status Harga berubah. Ubah data yang sudah terinput?", vbYesNo)
                    If Msg = vbYes Then
                        If cboHarga.Text = "Grosir" Then
                            JualDetailTemp_Harga("JualDetailTemp_QG")
                        ElseIf cboHarga.Text = "Grosir Special" Then
                            JualDetailTemp_Harga("JualDetailTemp_QGS")
                        Else
                            JualDetailTemp_Harga("JualDetailTemp_Q")
                        End If
                        INS_DGX()
                        SUM_ALL()
                    End If
                End If
                txtKodeBarang.Select()
            Else
                SQL_Conn.Close()
                MsgBox("Customer dengan kode " & txtKode_C.Text & " Tidak ditemukan. Masukkan kembali kode Customer atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                txtKode_C.SelectAll()
            End If
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub CEK_Dokter()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Dokter WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeDokter.Text)
        End With
        Try
            Reader = cmd.ExecuteReader()
            If Reader.Read() Then
                txtNamaDokter.Text = Reader("Nama") & ""
                txtAlamatDokter.Text = Reader("Alamat") & ""
                SQL_Conn.Close()
            Else
                SQL_Conn.Close()
                MsgBox("Dokter dengan kode " & txtKodeDokter.Text & " Tidak ditemukan.", MsgBoxStyle.Exclamation)
                txtKodeDokter.SelectAll()
            End If
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks the item up by the code in txtKodeBarang (CEK_BARANG2: by the name in txtNamaBarang).
    ''' </summary>
    Public Sub CEK_BARANG()
        CARI_BARANG("Kode", txtKodeBarang.Text)
    End Sub

    Public Sub CEK_BARANG2()
        CARI_BARANG("Nama", txtNamaBarang.Text)
    End Sub

    ''' <summary>
    ''' Fills the line from Barang at the customer's price tier (a customer-specific CSP price wins
    ''' when Customer_Special_Price is on), shows the stock and starts the quantity at 1. With
    ''' chkQty checked (F1) the quantity is taken at once. An unknown item opens Find_Barang seeded
    ''' with the typed text. Kolom is "Kode" or "Nama".
    ''' </summary>
    Private Sub CARI_BARANG(ByVal Kolom As String, ByVal Nilai As String)
        Dim cmdBarang As New SqlCommand
        With cmdBarang
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang WHERE " & Kolom & "=@Nilai"
            .Parameters.AddWithValue("@Nilai", Nilai)
        End With
        Try
            Reader = cmdBarang.ExecuteReader()
            If Reader.Read() Then
                txtKodeBarang.Text = Reader("Kode")
                txtNamaBarang.Text = Reader("Nama")
                Jenis = Reader("Jenis")
                txtHPP.Text = Format(CDec(Reader("HPP")), "###,##0")
                txtSatuan.Text = Reader("Satuan") & ""
                If cboHarga.Text = "Grosir" Then
                    StatusHarga = "Grosir"
                    HargaLama = Reader("Harga_G")
                ElseIf cboHarga.Text = "Grosir Special" Then
                    StatusHarga = "Grosir Special"
                    HargaLama = Reader("Harga_GS")
                ElseIf cboHarga.Text = "Antar Cabang" Then
                    StatusHarga = "Antar Cabang"
                    HargaLama = Reader("HPP")
                Else
                    StatusHarga = "Standard"
                    HargaLama = Reader("Harga")
                End If
                txtHarga.Text = Format(CDec(HargaLama), "###,##0")
                txtDisc.Text = Val(Reader("Disc") & "")
                txtSatuanGrosir.Text = Val(Reader("Satuan_G") & "")
                Stocked = Not IsDBNull(Reader("Stocked")) AndAlso CBool(Reader("Stocked"))
                SQL_Conn.Close()

                If My.Settings.Customer_Special_Price = True Then
                    Dim cmdx As New SqlCommand
                    With cmdx
                        .Connection = SQL_Conn.Open
                        .CommandText = "SELECT * FROM CSP WHERE KodeBrg=@KodeBrg AND Customer=@Customer"
                        .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
                        .Parameters.AddWithValue("@Customer", txtKode_C.Text)
                    End With
                    Reader = cmdx.ExecuteReader()
                    If Reader.Read Then
                        StatusHarga = "CSP"
                        HargaLama = Reader("Harga")
                        txtHarga.Text = Format(CDec(HargaLama), "###,##0")
                    End If
                    SQL_Conn.Close()
                End If

                CEK_Stock()
                txtQty.Text = 1
                If chkQty.CheckState = CheckState.Checked Then
                    Qty_Entered()
                Else
                    txtQty.Select()
                End If
            Else
                SQL_Conn.Close()
                With Find_Barang
                    .Status = "Sales"
                    .txtCariNama.Text = Nilai
                    .Show()
                    .Focus()
                End With
            End If
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Stock of the item at this terminal's location, shown in txtStock. No row means no stock.
    ''' </summary>
    Sub CEK_Stock()
        Stock = 0
        cmdStock = New SqlCommand
        With cmdStock
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM Lokasi_Stock WHERE Kode=@KodeBrg And Lokasi=@Lokasi"
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@Lokasi", My.Settings.Location)
        End With
        Try
            Reader = cmdStock.ExecuteReader()
            While Reader.Read
                Stock = Reader("Stock")
            End While
            txtStock.Text = Format(CDec(Stock), "###,##0.##")
        Catch ex As Exception
            ' As in Sales_Faktur, an unreadable stock does not block the sale.
            Stock = 1000000000000000000
            txtStock.Text = ""
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Switches between the wholesale and the standard price by quantity: Satuan_G 12 and qty 12
    ''' give Harga_G, qty 11 gives Harga.
    ''' </summary>
    Sub CEK_HARGA()
        Sat_Goss = Val(txtSatuanGrosir.Text)
        Qty = CDbl(txtQty.Text)
        If Sat_Goss <= 0 Then Exit Sub
        Dim cmdBarang As New SqlCommand
        With cmdBarang
            .Connection = SQL_Conn.Open
            .CommandText = "Select Harga_G, Harga From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
        End With
        Try
            Reader = cmdBarang.ExecuteReader()
            If Reader.Read Then
                If Qty >= Sat_Goss Then
                    StatusHarga = "Grosir"
                    HargaLama = Reader("Harga_G")
                Else
                    StatusHarga = "Standard"
                    HargaLama = Reader("Harga")
                End If
                txtHarga.Text = Format(CDec(HargaLama), "###,##0")
            End If
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub
#End Region

#Region "Entry"
    ''' <summary>
    ''' Enter on the quantity: wholesale price check, then the stock check when selling from empty
    ''' stock is not allowed, then the price (taken at once with Auto_Price).
    ''' </summary>
    Public Sub Qty_Entered()
        If cboHarga.Text = "Standard" And Val(txtSatuanGrosir.Text) <> 0 Then CEK_HARGA()
        If My.Settings.Sale_Empty_Stock = False And Stocked Then
            CEK_Stock()
            If CDbl(txtQty.Text) > Stock Then
                MsgBox("Stock Tidak Mencukupi. Jumlah Stock " & txtNamaBarang.Text & " Hanya " & Stock & "", MsgBoxStyle.Critical)
                txtQty.Text = Stock
                If Stock <= 0 Then txtQty.Text = ""
                txtQty.Select()
                Exit Sub
            End If
        End If
        If My.Settings.Auto_Price Then
            Harga_Entered()
        Else
            txtHarga.Select()
        End If
    End Sub

    Public Sub Harga_Entered()
        If My.Settings.Update_Harga = True Then Update_Harga()
        ' With chkDisc checked both discount steps run without stopping at the discount boxes.
        If chkDisc.CheckState = CheckState.Checked Then
            txtHarga.Text = Format(CDec(txtHarga.Text), "###,##0")
            Disc_Entered()
            Disc_Entered_2()
        Else
            txtDisc.Select()
        End If
    End Sub

    Public Sub Disc_Entered()
        HITUNG()
        txtDisc2.Text = 0
        txtDisc2.Select()
    End Sub

    ''' <summary>
    ''' Writes the line to JualDetailTemp (merged into an equal line when there is one), refreshes
    ''' the grid and the totals, and makes payment and pending available.
    ''' </summary>
    Public Sub Disc_Entered_2()
        HITUNG2()
        CEK_TEMP()
        If Adding = True Then
            UPDATE_DETAIL_TEMP()
        Else
            INSERT_DETAIL_TEMP()
        End If
        INS_DGX()
        SUM_ALL()
        BayarToolStripMenuItem.Enabled = True
        CardPaymentToolStripMenuItem.Enabled = True
        PendingTransaksiToolStripMenuItem.Enabled = True
        CLEAR_TEXT()
        txtDisc.Text = 0
    End Sub

    ''' <summary>
    ''' First discount: an amount per unit with rdoRP, else a percent of the price.
    ''' </summary>
    Sub HITUNG()
        Subtotal = CDbl(txtQty.Text) * CDbl(txtHarga.Text)
        SubHPP = CDbl(txtQty.Text) * CDbl(txtHPP.Text)
        If rdoRP.Checked = True Then
            Disc = CDbl(txtDisc.Text)
        ElseIf rdoPercent.Checked = True Then
            Disc = (CDbl(txtDisc.Text) * CDbl(txtHarga.Text)) / 100
        End If
        Harga2 = CDbl(txtHarga.Text) - Disc
        SubDiscount1 = CDbl(txtQty.Text) * Disc
    End Sub

    ''' <summary>
    ''' Second discount on top of the first; a percent works from the price after the first.
    ''' </summary>
    Sub HITUNG2()
        If rdoRP.Checked = True Then
            Disc2 = Val(txtDisc2.Text)
        ElseIf rdoPercent.Checked = True Then
            Disc2 = (Val(txtDisc2.Text) * Harga2) / 100
        End If
        SubDiscount = SubDiscount1 + (CDbl(txtQty.Text) * Disc2)
    End Sub

    ''' <summary>
    ''' Finds a line of this sale with the same item, price and discount, to merge into.
    ''' </summary>
    Sub CEK_TEMP()
        Dim cmdJualTemp As New SqlCommand
        With cmdJualTemp
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM JualDetailTemp WHERE NoFak=@NoFak AND KodeBrg=@KodeBrg AND Harga=@Harga AND Discount=@Discount"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(txtHarga.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(Disc + Disc2))
        End With
        Try
            Reader = cmdJualTemp.ExecuteReader
            If Reader.Read Then
                Adding = True
                Idx = Reader("Idx")
                OldQty = Reader("Qty")
                OldSubDisc = Reader("SubDiscount")
            Else
                Adding = False
            End If
        Catch ex As Exception
            Adding = False
        End Try
        SQL_Conn.Close()
    End Sub

    Sub GET_IDx()
        Dim cmdIDx As New SqlCommand("SELECT MAX([Idx]) AS MaxIDx FROM JualDetailTemp WHERE NoFak=@NoFak", SQL_Conn.Open)
        cmdIDx.Parameters.AddWithValue("@NoFak", txtNoFak.Text)
        Dim obj As Object = cmdIDx.ExecuteScalar()
        If obj Is Nothing OrElse obj Is DBNull.Value Then
            strIDx = "1"
        Else
            strIDx = (CInt(obj) + 1).ToString
        End If
        SQL_Conn.Close()
    End Sub

    Sub INSERT_DETAIL_TEMP()
        GET_IDx()
        cmdJualDetailTemp = New SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into JualDetailTemp(NoFak,Idx,TglFak,Jenis,KodeBrg,NamaBrg,HPP,Harga,Discount,Qty,Satuan,SubHPP,Subtotal,SubDiscount,UserID,Lokasi)VALUES (@NoFak,@Idx,@TglFak,@Jenis,@KodeBrg,@Nama,@HPP,@Harga,@Discount,@Qty,@Satuan,@SubHPP,@Subtotal,@SubDiscount,@UserID,@Lokasi)"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Idx", CInt(strIDx))
            .Parameters.AddWithValue("@TglFak", lblDate.Text)
            .Parameters.AddWithValue("@Jenis", Jenis)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@Nama", txtNamaBarang.Text)
            .Parameters.AddWithValue("@HPP", Convert.ToDecimal(txtHPP.Text))
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(txtHarga.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(Disc + Disc2))
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(txtQty.Text))
            .Parameters.AddWithValue("@Satuan", txtSatuan.Text)
            .Parameters.AddWithValue("@SubHPP", Convert.ToDecimal(SubHPP))
            .Parameters.AddWithValue("@Subtotal", Convert.ToDecimal(Subtotal))
            .Parameters.AddWithValue("@SubDiscount", Convert.ToDecimal(SubDiscount))
            .Parameters.AddWithValue("@UserID", lblUserID.Text)
            .Parameters.AddWithValue("@Lokasi", My.Settings.Location)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Adds the new quantity to the line found by CEK_TEMP: 2 + 3 at 10,000 gives Qty 5 and
    ''' Subtotal 50,000.
    ''' </summary>
    Sub UPDATE_DETAIL_TEMP()
        Dim NewQty As Double = CDbl(txtQty.Text) + OldQty
        cmdJualDetailTemp = New SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE JualDetailTemp SET Qty=@Qty,SubHPP=@SubHPP,Subtotal=@Subtotal,SubDiscount=@SubDiscount WHERE NoFak=@NoFak AND Idx=@Idx"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Idx", Idx)
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(NewQty))
            .Parameters.AddWithValue("@SubHPP", Convert.ToDecimal(CDbl(txtHPP.Text) * NewQty))
            .Parameters.AddWithValue("@Subtotal", Convert.ToDecimal(CDbl(txtHarga.Text) * NewQty))
            .Parameters.AddWithValue("@SubDiscount", Convert.ToDecimal(SubDiscount + OldSubDisc))
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Offers to store a changed price back to the price list it came from (StatusHarga).
    ''' </summary>
    Sub Update_Harga()
        If txtHarga.Text = "" Or StatusHarga = "Antar Cabang" Then Exit Sub
        HargaBaru = CDbl(txtHarga.Text)
        If HargaLama = HargaBaru Then Exit Sub
        Msg = MsgBox("Update Daftar Harga?", MsgBoxStyle.YesNo)
        If Msg <> vbYes Then Exit Sub
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            If StatusHarga = "Grosir" Then
                .CommandText = "UPDATE Barang SET Harga_G=@Harga WHERE Kode=@Kode"
            ElseIf StatusHarga = "Grosir Special" Then
                .CommandText = "UPDATE Barang SET Harga_GS=@Harga WHERE Kode=@Kode"
            ElseIf StatusHarga = "CSP" Then
                .CommandText = "UPDATE CSP SET Harga=@Harga WHERE KodeBrg=@Kode And Customer=@Customer"
            Else
                .CommandText = "UPDATE Barang SET Harga=@Harga WHERE Kode=@Kode"
            End If
            .Parameters.AddWithValue("@Harga", HargaBaru)
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
            .Parameters.AddWithValue("@Customer", txtKode_C.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Reprices the lines from one of the price-tier views JualDetailTemp_Q, _QG or _QGS.
    ''' </summary>
    Sub JualDetailTemp_Harga(ByVal View As String)
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE JualDetailTemp SET  JualDetailTemp.Harga = " & View & ".Harga,JualDetailTemp.SubTotal=" & View & ".SubTotal FROM " & View & " join JualDetailTemp on JualDetailTemp.NoFak = " & View & ".NoFak AND JualDetailTemp.Idx = " & View & ".Idx WHERE " & View & ".NoFak = @NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
#End Region

#Region "Grid dan Total"
    ''' <summary>
    ''' Binds the grid to this sale's lines in JualDetailTemp, in entry order.
    ''' </summary>
    Public Sub INS_DGX()
        Try
            cmdJualDetailTemp = New SqlCommand
            With cmdJualDetailTemp
                .Connection = SQL_Conn.Open
                .CommandText = "Select * From JualDetailTemp Where NoFak=@NoFak Order By Idx"
                .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            End With
            daJualDetailTemp = New SqlDataAdapter(cmdJualDetailTemp)
            dsJualDetailTemp.Clear()
            daJualDetailTemp.Fill(dsJualDetailTemp, "MDT_JualDetailTemp")
            dtJualDetailTemp = dsJualDetailTemp.Tables("MDT_JualDetailTemp")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
        With DGX
            .DataSource = dsJualDetailTemp.DefaultViewManager
            .DataMember = "MDT_JualDetailTemp"
        End With
        FORMAT_DGX()
    End Sub

    ''' <summary>
    ''' Column positions follow JualDetailTemp: NoFak, Idx, TglFak, Jenis, KodeBrg, NamaBrg, HPP,
    ''' Harga, Discount, Qty, Satuan, SubHPP, SubTotal, SubDiscount, UserID, Lokasi. Price,
    ''' discount and quantity may be edited in the grid unless set automatically.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            If .ColumnCount < 16 Then Exit Sub
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            For Each col As DataGridViewColumn In .Columns
                col.ReadOnly = True
                col.Visible = col.Index = 1 Or col.Index = 4 Or col.Index = 5 Or (col.Index >= 7 And col.Index <= 10) Or col.Index = 12 Or col.Index = 13
            Next
            .Columns(1).HeaderText = "No"
            .Columns(4).HeaderText = "Kode"
            .Columns(5).HeaderText = "Nama Barang"
            .Columns(13).HeaderText = "Sub Disc"
            For Each i As Integer In New Integer() {7, 8, 12, 13}
                .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(i).DefaultCellStyle.Format = "###,##0"
            Next
            .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(9).DefaultCellStyle.Format = "###,##0.0"
            .Columns(7).ReadOnly = My.Settings.Auto_Price
            .Columns(8).ReadOnly = My.Settings.Auto_Disc
            .Columns(9).ReadOnly = False
        End With
    End Sub

    ''' <summary>
    ''' Totals of the saved lines: gross, discount and the grand total (gross - discount), plus
    ''' the cost total that the journal posts.
    ''' </summary>
    Public Sub SUM_DB()
        cmdSumJualDetailTemp = New SqlCommand
        With cmdSumJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT COALESCE(SUM(SubHPP),0), COALESCE(SUM(Subtotal),0), COALESCE(SUM(SubDiscount),0) FROM JualDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
        End With
        Try
            Reader = cmdSumJualDetailTemp.ExecuteReader
            If Reader.Read Then
                TotalHPP = Reader.GetValue(0)
                Total = Reader.GetValue(1)
                txtTotalHPP.Text = TotalHPP
                txtTotal.Text = Format(CDec(Total), "###,##0")
                txtTotalDisc.Text = Format(CDec(Reader.GetValue(2)), "###,##0")
                txtGrandTotal.Text = Format(CDec(Total - Reader.GetValue(2)), "###,##0")
            End If
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Goods total (lines whose Jenis is not My.Settings.Jasa), net of discount.
    ''' </summary>
    Public Sub SUM_BRG()
        txtTotalBrg.Text = Format(CDec(SUM_JENIS("<>")), "###,##0")
    End Sub

    ''' <summary>
    ''' Service total (lines whose Jenis is My.Settings.Jasa), net of discount.
    ''' </summary>
    Public Sub SUM_JASA()
        txtTotalJasa.Text = Format(CDec(SUM_JENIS("=")), "###,##0")
    End Sub

    Private Function SUM_JENIS(ByVal Operator_ As String) As Double
        Dim cmd As New SqlCommand
        SUM_JENIS = 0
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT COALESCE(SUM(Subtotal),0) - COALESCE(SUM(SubDiscount),0) FROM JualDetailTemp WHERE NoFak=@NoFak And Jenis" & Operator_ & "@Jasa"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Jasa", My.Settings.Jasa)
        End With
        Try
            SUM_JENIS = cmd.ExecuteScalar
        Catch ex As Exception
        End Try
        SQL_Conn.Close()
    End Function

    ''' <summary>
    ''' The net amount of the lines whose item is not taxable (Barang.BKP = 0), which the PPN
    ''' receipt of Payment and Payment_Card prints as NonBKP.
    ''' </summary>
    Public Sub SUM_NonBKP()
        Dim cmd As New SqlCommand
        NonBKP = 0
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT COALESCE(SUM(JualDetailTemp.Subtotal - JualDetailTemp.SubDiscount),0) FROM JualDetailTemp INNER JOIN Barang ON Barang.Kode = JualDetailTemp.KodeBrg WHERE JualDetailTemp.NoFak=@NoFak AND Barang.BKP=0"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
        End With
        Try
            NonBKP = cmd.ExecuteScalar
        Catch ex As Exception
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' All totals after a line changed.
    ''' </summary>
    Sub SUM_ALL()
        SUM_DB()
        If My.Settings.Usaha_Jasa = True Then
            SUM_BRG()
            SUM_JASA()
        End If
        SUM_NonBKP()
    End Sub

    Sub CLEAR_TEXT()
        txtKodeBarang.Text = ""
        txtNamaBarang.Text = ""
        txtHarga.Text = ""
        txtHPP.Text = ""
        txtQty.Text = ""
        txtSatuan.Text = ""
        txtDisc.Text = ""
        txtDisc2.Text = ""
        txtStock.Text = ""
        txtKodeBarang.Select()
    End Sub

    Sub CLEAR_ALL_TEXT()
        CLEAR_TEXT()
        txtTotal.Text = ""
        txtTotalDisc.Text = ""
        txtGrandTotal.Text = ""
        txtTotalHPP.Text = ""
        txtBayar.Text = ""
        txtSisa.Text = ""
        txtTotalBrg.Text = ""
        txtTotalJasa.Text = ""
        cboHarga.Text = "Standard"
    End Sub
#End Region

#Region "Simpan"
    ''' <summary>
    ''' Fills the reserved header of this sale (SalesType POS). A header that is not there is
    ''' inserted. Lunas is 1 when nothing is left to pay.
    ''' </summary>
    Sub SAVE_HEAD()
        Sisa = CDbl(txtSisa.Text)
        Dim cmdHead As New SqlCommand
        With cmdHead
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE JualHead SET TglFaktur=@TglFaktur,JTempo=@TglFaktur,Customer=@Customer,Total=@Total,Discount=@Discount,Bayar=@Bayar,Sisa=@Sisa,Jurnal_ID=@Jurnal_ID,SalesType=@SalesType,Lunas=@Lunas,Sisa_Faktur=@Sisa,Salesman=@Salesman,Jenis=@Jenis,Dokter=@Dokter WHERE NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            .Parameters.AddWithValue("@TglFaktur", lblDate.Text)
            .Parameters.AddWithValue("@Customer", IIf(txtKode_C.Text = "", "000", txtKode_C.Text))
            .Parameters.AddWithValue("@Total", Convert.ToDecimal(txtTotal.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(txtTotalDisc.Text))
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Sisa", Convert.ToDecimal(Sisa))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@SalesType", "POS")
            .Parameters.AddWithValue("@Lunas", IIf(Sisa > 0, 0, 1))
            .Parameters.AddWithValue("@Salesman", "-")
            .Parameters.AddWithValue("@Jenis", cboSalesType.Text)
            .Parameters.AddWithValue("@Dokter", txtKodeDokter.Text)
            Try
                If .ExecuteNonQuery() = 0 Then
                    .CommandText = "INSERT INTO JualHead(NoFaktur,TglFaktur,JTempo,Customer,Total,Discount,Bayar,Sisa,Jurnal_ID,SalesType,Lunas,Sisa_Faktur,Salesman,Jenis,Dokter) VALUES (@NoFaktur,@TglFaktur,@TglFaktur,@Customer,@Total,@Discount,@Bayar,@Sisa,@Jurnal_ID,@SalesType,@Lunas,@Sisa,@Salesman,@Jenis,@Dokter)"
                    .ExecuteNonQuery()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Copies the lines into JualDetail, which the stock views read, dated with the sale.
    ''' </summary>
    Sub INS_DETAIL()
        cmdJualDetail = New SqlCommand
        With cmdJualDetail
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO JualDetail(NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi)" & _
            " SELECT Distinct NoFak,Idx,@TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM JualDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@TglFak", lblDate.Text)
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Sub DEL_JualDetail()
        cmdJualDetail = New SqlCommand
        With cmdJualDetail
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetail WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' DGX_DEL "Del_One" removes the current grid line, anything else all lines of this sale. It
    ''' is reset to "Del_All" afterwards.
    ''' </summary>
    Sub DEL_JualDetailTemp()
        cmdJualDetailTemp = New SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            If DGX_DEL = "Del_One" Then
                .Parameters.AddWithValue("@Idx", DGX.Item(1, DGX.CurrentRow.Index).Value)
                .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak AND Idx=@Idx"
            Else
                .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak"
            End If
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
        DGX_DEL = "Del_All"
    End Sub

    ''' <summary>
    ''' Parks the sale in PendingHead/PendingDetail (same shape as JualHead/JualDetail) for
    ''' Sales_List_Pending to hand back. Its number and journal number stay reserved.
    ''' </summary>
    Sub INS_PENDING()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO PendingHead(NoFaktur,TglFaktur,JTempo,Customer,Total,Discount,Bayar,Sisa,Jurnal_ID,SalesType,Lunas,Sisa_Faktur,Salesman,Jenis,Dokter) VALUES (@NoFaktur,@TglFaktur,@TglFaktur,@Customer,@Total,@Discount,0,@Sisa,@Jurnal_ID,'POS',0,@Sisa,'-',@Jenis,@Dokter)"
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            .Parameters.AddWithValue("@TglFaktur", lblDate.Text)
            .Parameters.AddWithValue("@Customer", IIf(txtKode_C.Text = "", "000", txtKode_C.Text))
            .Parameters.AddWithValue("@Total", Convert.ToDecimal(txtTotal.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(txtTotalDisc.Text))
            .Parameters.AddWithValue("@Sisa", Convert.ToDecimal(txtGrandTotal.Text))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Jenis", cboSalesType.Text)
            .Parameters.AddWithValue("@Dokter", txtKodeDokter.Text)
            Try
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO PendingDetail(NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi)" & _
                " SELECT NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM JualDetailTemp WHERE NoFak=@NoFaktur"
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Records removed lines in History: the current grid line (Semua False) or every line of the
    ''' sale (Semua True), with the time of removal.
    ''' </summary>
    Sub INS_History(ByVal Semua As Boolean)
        Dim cmdH As New SqlCommand
        With cmdH
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO History(NoFak,Idx,TglFak,Jam,Customer,KodeBrg,NamaBrg,Harga,Discount,Qty,UserID)" & _
            " SELECT NoFak,Idx,@TglFak,@Jam,@Customer,KodeBrg,NamaBrg,Harga,Discount,Qty,@UserID FROM JualDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@TglFak", lblDate.Text)
            .Parameters.AddWithValue("@Jam", FormatDateTime(Now, DateFormat.ShortTime))
            .Parameters.AddWithValue("@Customer", txtNama_C.Text)
            .Parameters.AddWithValue("@UserID", lblUserID.Text)
            If Not Semua Then
                .CommandText = .CommandText & " AND Idx=@Idx"
                .Parameters.AddWithValue("@Idx", DGX.Item(1, DGX.CurrentRow.Index).Value)
            End If
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
#End Region
End Class
