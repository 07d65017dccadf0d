' Handles line entry for a sales invoice form: it looks up a customer and an item, picks a unit
' price from the customer's price tier, computes line totals and discounts, and writes lines into
' the JualDetailTemp staging table. The lookups fill form textboxes and shared form fields such as
' Jenis, StatusHarga, HargaLama, Stocked and Stock, which the calculation and write methods later
' read. The database methods share one SQL_Conn and one Reader field, and they close the
' connection when they finish. HITUNG2 depends on Disc and SubDiscount1 set by HITUNG.
' UPDATE_DETAIL_TEMP depends on the Idx and Old* values that CEK_TEMP leaves when it sets Adding
' to True.
Imports System.Data.SqlClient
Partial Public Class Sales_Faktur
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Loads the customer whose code is in txtKode_C into the header fields, and cboHarga takes the
    ''' customer's TipeHarga. When lines already exist, the user may choose to re-price them under
    ''' the new tier. If the code is not found, a message is shown and the code text is selected so
    ''' it can be retyped.
    ''' </summary>
    Public Sub CEK_Customer()
        Dim cmdCustomer As New SqlCommand
        With cmdCustomer
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Customer_Detail WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKode_C.Text)
        End With

        Reader = cmdCustomer.ExecuteReader()
        If Reader.Read() Then
            txtNama_C.Text = Reader("Nama")
            txtHutang.Text = Format(CDec(Reader("Saldo")), "###,##0")
            ' The Telepon column is stored in Regions, not in a phone field.
            Alamat_C = Reader("Alamat")
            Regions = Reader("Telepon")
            cboHarga.Text = Reader("TipeHarga")
            ' The reader and connection are closed before the re-pricing calls below, because
            ' those calls may open the shared connection again.
            Reader.Close()
            SQL_Conn.Close()
            ' A change of customer can change the price tier, so existing grid rows are only
            ' touched if there are any and the user answers Yes.
            If DGX.RowCount > 0 Then
                Msg = MsgBox("Status Harga berubah. Ubah data yang sudah terinput?", vbYesNo)
                If Msg = vbYes Then
                    ' Only "Grosir" and "Grosir Special" have their own re-pricing routine. Every
                    ' other tier text goes through JualDetailTemp_Q.
                    If cboHarga.Text = "Grosir" Then
                        Call JualDetailTemp_QG()
                    ElseIf cboHarga.Text = "Grosir Special" Then
                        Call JualDetailTemp_QGS()
                    Else
                        Call JualDetailTemp_Q()
                    End If

                    ' After the staged rows are re-priced, the grid and totals are rebuilt in this
                    ' order. The separate goods and service sums run only when the Usaha_Jasa
                    ' setting is on.
                    Call INS_DGX()
                    Call SUM_DB()
                    If My.Settings.Usaha_Jasa = True Then
                        Call SUM_BRG()
                        Call SUM_JASA()
                    End If
                End If
            End If
            txtKodeBarang.Focus()
        Else
            Reader.Close()
            SQL_Conn.Close()
            Msg = MsgBox("Customer dengan kode " & txtKode_C.Text & " Tidak ditemukan. Masukkan kembali kode Customer atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKode_C.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Does the same as CEK_BARANG, but matches the item by the name in txtNamaBarang and fills in
    ''' the code instead of the name. The CSP lookup also matches on NamaBrg.
    ''' </summary>
    Public Sub CEK_BARANG2()
        Dim cmdBarang As New SqlCommand
        With cmdBarang
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang WHERE Nama=@Nama"
            .Parameters.AddWithValue("@Nama", txtNamaBarang.Text)
        End With
        Try
            Reader = cmdBarang.ExecuteReader()
            If Reader.Read() Then
                txtKodeBarang.Text = Reader("Kode")
                Jenis = Reader("Jenis")
                txtHPP.Text = Format(CDec(Reader("HPP")), "###,##0")
                txtSatuan.Text = Reader("Satuan")
                If EditDG = False Then
                    If cboHarga.Text = "Grosir" Then
                        txtHarga.Text = Format(CDec(Reader("Harga_G")), "###,##0")
                        StatusHarga = "Grosir"
                        HargaLama = Reader("Harga_G")
                    ElseIf cboHarga.Text = "Grosir Special" Then
                        txtHarga.Text = Format(CDec(Reader("Harga_GS")), "###,##0")
                        StatusHarga = "Grosir Special"
                        HargaLama = Reader("Harga_GS")
                    ElseIf cboHarga.Text = "Antar Cabang" Then
                        txtHarga.Text = Format(CDec(Reader("HPP")), "###,##0")
                        StatusHarga = "Antar Cabang"
                        HargaLama = Reader("HPP")
                    Else
                        txtHarga.Text = Format(CDec(Reader("Harga")), "###,##0")
                        StatusHarga = "Standard"
                        HargaLama = Reader("Harga")
                    End If
                End If
                txtDisc.Text = Reader("Disc")
                txtSatuanGrosir.Text = Reader("Satuan_G")
                Stocked = Reader("Stocked")
                If My.Settings.MultiLocation = True Then
                    cboLocation.Select()
                Else
                    txtQty.Text = 1
                    txtQty.Select()
                End If

                If My.Settings.Customer_Special_Price = True Then
                    Dim cmdx As New SqlCommand
                    With cmdx
                        .Connection = SQL_Conn.Open
                        .CommandText = "SELECT * FROM CSP WHERE NamaBrg=@NamaBrg AND Customer=@Customer"
                        .Parameters.AddWithValue("@NamaBrg", txtNamaBarang.Text)
                        .Parameters.AddWithValue("@Customer", txtKode_C.Text)
                    End With
                    Try
                        Reader = cmdx.ExecuteReader()
                        If Reader.Read Then
                            txtHarga.Text = Format(CDec(Reader("Harga")), "###,##0")
                            StatusHarga = "CSP"
                            HargaLama = Reader("Harga")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                End If
            Else
                With Find_Barang
                    .MdiParent = MDI_Parent
                    .Status = "Sales_Faktur"
                    .txtCariNama.Text = txtNamaBarang.Text
                    .Show()
                    .Focus()
                End With
            End If
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the item whose code is in txtKodeBarang into the line-entry fields. If no item
    ''' matches, it opens Find_Barang with the typed code as search text and "Sales_Faktur" as its
    ''' Status.
    ''' </summary>
    Public Sub CEK_BARANG()
        Dim cmdBarang As New SqlCommand
        With cmdBarang
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
        End With
        Try
            Reader = cmdBarang.ExecuteReader()
            If Reader.Read() Then
                txtNamaBarang.Text = Reader("Nama")
                Jenis = Reader("Jenis")
                txtHPP.Text = Format(CDec(Reader("HPP")), "###,##0")
                txtSatuan.Text = Reader("Satuan")
                ' While a grid row is being edited (EditDG True), the existing price is kept and
                ' only the item details are refreshed.
                If EditDG = False Then
                    ' The tier text picks the price column. "Grosir" uses Harga_G, "Grosir
                    ' Special" uses Harga_GS, "Antar Cabang" sells at cost (HPP), and any other
                    ' text uses Harga as "Standard". HargaLama keeps the unformatted price for
                    ' later comparison.
                    If cboHarga.Text = "Grosir" Then
                        txtHarga.Text = Format(CDec(Reader("Harga_G")), "###,##0")
                        StatusHarga = "Grosir"
                        HargaLama = Reader("Harga_G")
                    ElseIf cboHarga.Text = "Grosir Special" Then
                        txtHarga.Text = Format(CDec(Reader("Harga_GS")), "###,##0")
                        StatusHarga = "Grosir Special"
                        HargaLama = Reader("Harga_GS")
                    ElseIf cboHarga.Text = "Antar Cabang" Then
                        txtHarga.Text = Format(CDec(Reader("HPP")), "###,##0")
                        StatusHarga = "Antar Cabang"
                        HargaLama = Reader("HPP")
                    Else
                        txtHarga.Text = Format(CDec(Reader("Harga")), "###,##0")
                        StatusHarga = "Standard"
                        HargaLama = Reader("Harga")
                    End If
                End If
                txtDisc.Text = Reader("Disc")
                txtSatuanGrosir.Text = Reader("Satuan_G")
                Stocked = Reader("Stocked")
                ' With several locations, focus moves to the location picker first. Otherwise the
                ' quantity defaults to 1 and takes focus.
                If My.Settings.MultiLocation = True Then
                    cboLocation.Select()
                Else
                    txtQty.Text = 1
                    txtQty.Select()
                End If

                ' A customer-specific price from CSP, if one exists for this item and customer,
                ' overrides the tier price, even while a row is being edited. Its errors are
                ' reported without stopping the outer lookup.
                If My.Settings.Customer_Special_Price = True Then
                    Dim cmdx As New SqlCommand
                    With cmdx
                        .Connection = SQL_Conn.Open
                        .CommandText = "SELECT * FROM CSP WHERE KodeBrg=@KodeBrg AND Customer=@Customer"
                        .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
                        .Parameters.AddWithValue("@Customer", txtKode_C.Text)
                    End With
                    Try
                        Reader = cmdx.ExecuteReader()
                        If Reader.Read Then
                            txtHarga.Text = Format(CDec(Reader("Harga")), "###,##0")
                            StatusHarga = "CSP"
                            HargaLama = Reader("Harga")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                End If
            Else
                With Find_Barang
                    .MdiParent = MDI_Parent
                    .Status = "Sales_Faktur"
                    .txtCariNama.Text = txtKodeBarang.Text
                    .Show()
                    .Focus()
                End With
            End If
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks for a staged row on this invoice with the same item, location, unit price and combined
    ''' discount (Disc + Disc2). When one is found, Adding is set to True and the row's Idx and old
    ''' quantity and subtotals are kept so that UPDATE_DETAIL_TEMP can merge the new quantity into
    ''' it. If no row is found, or the query fails, Adding is set to False.
    ''' </summary>
    Public Sub CEK_TEMP()
        Dim cmdJualTemp As New SQLClient.SqlCommand

        With cmdJualTemp
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            ' The price is parsed from the formatted textbox, so the match depends on txtHarga
            ' holding the same value that was staged.
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(txtHarga.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(Disc + Disc2))
            .CommandText = "SELECT * FROM JualDetailTemp WHERE NoFak=@NoFak AND KodeBrg=@KodeBrg AND Lokasi=@Lokasi AND Harga=@Harga AND Discount=@Discount"
        End With
        Try
            Reader = cmdJualTemp.ExecuteReader

            If Reader.Read Then
                Adding = True
                Idx = Reader("Idx")
                OldQty = Reader("Qty")
                OldSubHPP = Reader("SubHPP")
                OldSubTotal = Reader("SubTotal")
                OldSubDisc = Reader("SubDiscount")
            Else
                Adding = False
            End If
            Reader.Close()
        Catch ex As Exception
            Adding = False
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Switches between the wholesale and standard price by quantity. When the quantity reaches the
    ''' item's wholesale unit count (Satuan_G), Harga_G is used; otherwise Harga is used. For
    ''' example, with Satuan_G 12, a quantity of 12 gets Harga_G and a quantity of 11 gets Harga.
    ''' </summary>
    Public Sub CEK_HARGA()
        Dim cmdBarang As New SqlCommand
        Sat_Goss = txtSatuanGrosir.Text
        Qty = txtQty.Text

        ' A wholesale unit count of zero or less means there is no quantity break, so the price
        ' already set is left alone and no query runs.
        If Sat_Goss <= 0 Then
            Exit Sub
        End If

        With cmdBarang
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Harga_G),(Harga) From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
        End With
        Try
            Reader = cmdBarang.ExecuteReader()
            While Reader.Read
                If Qty >= Sat_Goss Then
                    txtHarga.Text = Reader.GetValue(0)
                    StatusHarga = "Grosir"
                    HargaLama = Reader("Harga_G")
                Else
                    txtHarga.Text = Reader.GetValue(1)
                    StatusHarga = "Standard"
                    HargaLama = Reader("Harga")
                End If
                ' The price is written raw first and then reformatted with thousands grouping, to
                ' match how the other lookups show prices.
                txtHarga.Text = Format(CDec(txtHarga.Text), "###,##0")
            End While
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads stock for the item at the chosen location. If no row matches, Stock stays 0, because
    ''' it is reset before reading. If several rows match, the last one read wins.
    ''' </summary>
    Public Sub CEK_Stock()
        cmdStock = New SqlCommand
        With cmdStock
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            .CommandText = "SELECT * FROM Lokasi_Stock WHERE Kode=@KodeBrg And Lokasi=@Lokasi"
        End With
        Try
            Stock = 0
            Reader = cmdStock.ExecuteReader()
            While Reader.Read
                Stock = Reader("Stock")
            End While
        Catch ex As Exception
            Stock = 1000000000000000000
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Works out the line amounts for the first discount. Disc is per unit, either an amount or a
    ''' percent of the unit price, depending on the radio button. Example: quantity 3, price 10,000
    ''' and 10% give Subtotal 30,000, Disc 1,000, Harga2 9,000 and SubDiscount1 3,000.
    ''' </summary>
    Public Sub HITUNG()
        Subtotal = CDbl(txtQty.Text) * CDbl(txtHarga.Text)
        SubHPP = CDbl(txtQty.Text) * CDbl(txtHPP.Text)
        ' If neither radio button is checked, Disc keeps its previous value.
        If rdoRP.Checked = True Then
            Disc = CDbl(txtDisc.Text)
        ElseIf rdoPercent.Checked = True Then
            Disc = (CDbl(txtDisc.Text) * CDbl(txtHarga.Text)) / 100
        End If
        Harga2 = CDbl(txtHarga.Text) - Disc
        SubDiscount1 = CDbl(txtQty.Text) * Disc
    End Sub

    ''' <summary>
    ''' Adds the second discount on top of HITUNG's results, so HITUNG must run first. A percentage
    ''' Disc2 is taken from Harga2, the price after the first discount. Continuing HITUNG's example
    ''' with 5%, Disc2 is 450 and SubDiscount is 3,000 + 3 × 450 = 4,350.
    ''' </summary>
    Public Sub HITUNG2()
        Subtotal = CDbl(txtQty.Text) * CDbl(txtHarga.Text)
        SubHPP = CDbl(txtQty.Text) * CDbl(txtHPP.Text)
        If rdoRP.Checked = True Then
            Disc2 = CDbl(txtDisc2.Text)
        ElseIf rdoPercent.Checked = True Then
            Disc2 = (CDbl(txtDisc2.Text) * Harga2) / 100
        End If
        Harga2 = CDbl(txtHarga.Text) - Disc
        SubDiscount = SubDiscount1 + (CDbl(txtQty.Text) * Disc2)
    End Sub

    ''' <summary>
    ''' Sets strIDx to the next row number for the invoice, one more than the highest staged Idx, or
    ''' "1" when the invoice has no staged rows yet. For example, a maximum of 4 gives "5".
    ''' </summary>
    Public Sub GET_IDx()
        Dim cmdIDx As SqlCommand = New SqlCommand("SELECT MAX([Idx]) AS MaxIDx FROM JualDetailTemp WHERE NoFak=@NoFak", SQL_Conn.Open)
        Try
        cmdIDx.Parameters.AddWithValue("@NoFak", txtNoFak.Text)

        Dim obj As Object = cmdIDx.ExecuteScalar()
        Dim intLast As Integer

        ' MAX over no rows returns a database null, not Nothing, which is why the check is against
        ' DBNull.Value.
        If obj Is DBNull.Value Then
            intLast = 1
        Else
            strIDx = obj
            intLast = obj + 1
        End If
        strIDx = intLast.ToString
        Finally
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Stages a new invoice line from the current textboxes and the values set by HITUNG and
    ''' HITUNG2. Discount holds the combined per-unit discount (Disc + Disc2), and SubDiscount holds
    ''' the line total of both discounts.
    ''' </summary>
    Public Sub INSERT_DETAIL_TEMP()
        ' GET_IDx opens and closes the shared connection itself, so it has to finish before this
        ' command opens the connection again.
        Call GET_IDx()
        cmdJualDetailTemp = New SqlCommand


        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into JualDetailTemp(NoFak,Idx,TglFak,Jenis,KodeBrg,NamaBrg,HPP,Harga,Discount,Qty,Satuan,SubHPP,Subtotal,SubDiscount,UserID,Lokasi)VALUES (@NoFak,@Idx,@TglFak,@Jenis,@KodeBrg,@Nama,@HPP,@Harga,@Discount,@Qty,@Satuan,@SubHPP,@Subtotal,@SubDiscount,@UserID,@Lokasi)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Idx", strIDx)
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
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
        End With

        Try
            cmdJualDetailTemp.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Merges the new quantity into the staged row found by CEK_TEMP. The quantity becomes new plus
    ''' OldQty, and SubHPP and Subtotal are recomputed on that total. Example: OldQty 2, new
    ''' quantity 3 and price 10,000 give Qty 5 and Subtotal 50,000. SubDiscount is the new line's
    ''' discount plus OldSubDisc.
    ''' </summary>
    Public Sub UPDATE_DETAIL_TEMP()
        cmdJualDetailTemp = New SqlCommand

        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Idx", Idx)
            .Parameters.AddWithValue("@TglFak", lblDate.Text)
            .Parameters.AddWithValue("@Jenis", Jenis)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@Nama", txtNamaBarang.Text)
            .Parameters.AddWithValue("@HPP", Convert.ToDecimal(txtHPP.Text))
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(txtHarga.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(Disc + Disc2))
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(CDbl(txtQty.Text) + OldQty))
            .Parameters.AddWithValue("@Satuan", txtSatuan.Text)
            .Parameters.AddWithValue("@SubHPP", Convert.ToDecimal(CDbl(txtHPP.Text) * (CDbl(txtQty.Text) + OldQty)))
            .Parameters.AddWithValue("@Subtotal", Convert.ToDecimal(CDbl(txtHarga.Text) * (CDbl(txtQty.Text) + OldQty)))
            .Parameters.AddWithValue("@SubDiscount", Convert.ToDecimal(SubDiscount + OldSubDisc))
            .Parameters.AddWithValue("@UserID", lblUserID.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            ' The WHERE clause uses the same five keys as CEK_TEMP's lookup, so it hits the row
            ' found there as long as the price, discount and location have not changed since that
            ' lookup.
            .CommandText = "UPDATE JualDetailTemp SET NoFak=@NoFak,Idx=@Idx,TglFak=@TglFak,Jenis=@Jenis,KodeBrg=@KodeBrg,NamaBrg=@Nama,HPP=@HPP,Harga=@Harga,Discount=@Discount,Qty=@Qty,Satuan=@Satuan,SubHPP=@SubHPP,Subtotal=@Subtotal,SubDiscount=@SubDiscount,UserID=@UserID,Lokasi=@Lokasi WHERE NoFak=@NoFak AND KodeBrg=@KodeBrg AND Lokasi=@Lokasi AND Harga=@Harga AND Discount=@Discount"
        End With
        Try
            cmdJualDetailTemp.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub
End Class
