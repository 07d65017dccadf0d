' Looks up a sales item, prices it, works out the line totals and discounts, and stages the line
' in the JualDetailTemp table for the open invoice, then rebinds the grid. CEK_BARANG (by code) or
' CEK_BARANG2 (by name) fills the item fields from Barang and picks the price tier, and CEK_HARGA
' can switch to the wholesale price by quantity. HITUNG must run before HITUNG2, since the second
' discount builds on Harga2 and SubDiscount1. CEK_TEMP needs Disc and Disc2 already set; it then
' decides whether UPDATE_DETAIL_TEMP merges the line into an existing row or INSERT_DETAIL_TEMP
' adds a new one. All of these share form-level fields such as Reader, Disc, Subtotal and the Old*
' values.
Imports System.Data.SqlClient

Partial Public Class Sales_Order
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Deklarasi"
#End Region

#Region "Procedure"
    ''' <summary>
    ''' Looks up the item by the typed name and fills code, cost, unit, price, discount and
    ''' wholesale unit. If no row matches, it opens Find_Barang with the name as search text.
    ''' </summary>
    Sub CEK_BARANG2()
        Dim CMD As New SqlCommand

        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang WHERE Nama=@Nama"
            .Parameters.AddWithValue("@Nama", txtNamaBarang.Text)
        End With
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                txtKodeBarang.Text = Reader.Item("Kode")
                Jenis = CInt(Reader.Item("Jenis"))
                txtHPP.Text = Format(CDec(Reader.Item("HPP")), "###,##0")
                txtSatuan.Text = Reader.Item("Satuan")

                ' The price column follows the cboHarga text, and any other text, including empty,
                ' falls to the standard Harga. HargaLama keeps the raw numeric price and
                ' StatusHarga records which tier was used.
                If cboHarga.Text = "Grosir" Then
                    txtHarga.Text = Format(CDec(Reader.Item("Harga_G")), "###,##0")
                    StatusHarga = "Grosir"
                    HargaLama = CDbl(Reader.Item("Harga_G"))
                ElseIf cboHarga.Text = "Grosir Special" Then
                    txtHarga.Text = Format(CDec(Reader.Item("Harga_GS")), "###,##0")
                    StatusHarga = "Grosir Special"
                    HargaLama = CDbl(Reader.Item("Harga_GS"))
                ElseIf cboHarga.Text = "Antar Cabang" Then
                    txtHarga.Text = Format(CDec(Reader.Item("HPP")), "###,##0")
                    StatusHarga = "Antar Cabang"
                    HargaLama = CDbl(Reader.Item("HPP"))
                Else
                    txtHarga.Text = Format(CDec(Reader.Item("Harga")), "###,##0")
                    StatusHarga = "Standard"
                    HargaLama = CDbl(Reader.Item("Harga"))
                End If

                txtDisc.Text = Reader.Item("Disc")
                txtSatuanGrosir.Text = Reader.Item("Satuan_G")
                Stocked = Reader.Item("Stocked")

                ' With several locations, focus goes to the location box first. Otherwise the
                ' quantity defaults to 1 and takes focus.
                If My.Settings.MultiLocation = True Then
                    cboLocation.Select()
                Else
                    txtQty.Text = 1
                    txtQty.Select()
                End If

                ' A customer-specific price, matched on item name and customer code, replaces the
                ' tier price. When no CSP row matches, the tier price stays. An error here is
                ' shown but does not stop the outer lookup.
                If My.Settings.Customer_Special_Price = True Then
                    Dim CMD1 As New SqlCommand
                    With CMD1
                        .Connection = SQL_Conn.Open
                        .CommandText = "SELECT * FROM CSP WHERE NamaBrg=@NamaBrg AND Customer=@Customer"
                        .Parameters.AddWithValue("@NamaBrg", txtNamaBarang.Text)
                        .Parameters.AddWithValue("@Customer", txtKode_C.Text)
                    End With
                    Try
                        Reader = CMD1.ExecuteReader
                        If Reader.Read Then
                            txtHarga.Text = Format(CDec(Reader.Item("Harga")), "###,##0")
                            StatusHarga = "CSP"
                            HargaLama = CDbl(Reader.Item("Harga"))
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If
            Else
                ' No matching item: the search form opens inside the MDI parent. Status
                ' "Sales_Order" tells it which form asked.
                With Find_Barang
                    .MdiParent = MDI_Parent
                    .Status = "Sales_Order"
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
    ''' Same flow as CEK_BARANG2 but keyed on item code, filling the name instead. The CSP lookup
    ''' matches KodeBrg, not NamaBrg, and the search form is prefilled with the code text.
    ''' </summary>
    Sub CEK_BARANG()
        Dim CMD As New SqlCommand

        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
        End With
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                txtNamaBarang.Text = Reader.Item("Nama")
                Jenis = CInt(Reader.Item("Jenis"))
                txtHPP.Text = Format(CDec(Reader.Item("HPP")), "###,##0")
                txtSatuan.Text = Reader.Item("Satuan")

                If cboHarga.Text = "Grosir" Then
                    txtHarga.Text = Format(CDec(Reader.Item("Harga_G")), "###,##0")
                    StatusHarga = "Grosir"
                    HargaLama = CDbl(Reader.Item("Harga_G"))
                ElseIf cboHarga.Text = "Grosir Special" Then
                    txtHarga.Text = Format(CDec(Reader.Item("Harga_GS")), "###,##0")
                    StatusHarga = "Grosir Special"
                    HargaLama = CDbl(Reader.Item("Harga_GS"))
                ElseIf cboHarga.Text = "Antar Cabang" Then
                    txtHarga.Text = Format(CDec(Reader.Item("HPP")), "###,##0")
                    StatusHarga = "Antar Cabang"
                    HargaLama = CDbl(Reader.Item("HPP"))
                Else
                    txtHarga.Text = Format(CDec(Reader.Item("Harga")), "###,##0")
                    StatusHarga = "Standard"
                    HargaLama = CDbl(Reader.Item("Harga"))
                End If

                txtDisc.Text = Reader.Item("Disc")
                txtSatuanGrosir.Text = Reader.Item("Satuan_G")
                Stocked = Reader.Item("Stocked")

                If My.Settings.MultiLocation = True Then
                    cboLocation.Select()
                Else
                    txtQty.Text = 1
                    txtQty.Select()
                End If

                If My.Settings.Customer_Special_Price = True Then
                    Dim CMD1 As New SqlCommand
                    With CMD1
                        .Connection = SQL_Conn.Open
                        .CommandText = "SELECT * FROM CSP WHERE KodeBrg=@KodeBrg AND Customer=@Customer"
                        .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
                        .Parameters.AddWithValue("@Customer", txtKode_C.Text)
                    End With
                    Try
                        Reader = CMD1.ExecuteReader
                        If Reader.Read Then
                            txtHarga.Text = Format(CDec(Reader.Item("Harga")), "###,##0")
                            StatusHarga = "CSP"
                            HargaLama = CDbl(Reader.Item("Harga"))
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If
            Else
                With Find_Barang
                    .MdiParent = MDI_Parent
                    .Status = "Sales_Order"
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
    ''' Finds a staged row with the same invoice, item, location, unit price and combined discount.
    ''' Example: the same item added twice at 10,000 with discount 1,000 gives Adding True and
    ''' captures the old quantity and totals for merging. A different discount gives a separate row.
    ''' </summary>
    Sub CEK_TEMP()
        Dim cmdCEK_TEMP As New SqlCommand

        With cmdCEK_TEMP
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            ' txtHarga holds "###,##0" text such as "12,500". Convert.ToDecimal accepts the group
            ' separator of the current culture, so it reads back as 12500.
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(txtHarga.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(Disc + Disc2))

            .CommandText = "SELECT * FROM JualDetailTemp WHERE NoFak=@NoFak AND KodeBrg=@KodeBrg AND Lokasi=@Lokasi AND Harga=@Harga AND Discount=@Discount"
        End With

        Try
            Reader = cmdCEK_TEMP.ExecuteReader()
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
        Catch ex As Exception
            Adding = False
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Switches between wholesale and standard price by quantity. Example: Satuan_G 12 with qty 12
    ''' or more takes Harga_G, and qty 11 takes Harga. Running it replaces any tier or CSP price set
    ''' earlier.
    ''' </summary>
    Sub CEK_HARGA()
        Dim CMD As New SqlCommand
        Sat_Goss = CDbl(txtSatuanGrosir.Text)
        Qty = CDbl(txtQty.Text)
        ' A threshold of zero or less leaves the current price untouched and skips the query
        ' entirely.
        If Sat_Goss <= 0 Then Exit Sub
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Harga_G),(Harga) From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
        End With
        Try
            Reader = CMD.ExecuteReader
            While Reader.Read
                If Qty >= Sat_Goss Then
                    ' GetValue(0) is Harga_G and GetValue(1) is Harga, following the column order
                    ' in the SELECT.
                    txtHarga.Text = Reader.GetValue(0)
                    StatusHarga = "Grosir"
                    HargaLama = CDbl(Reader.Item("Harga_G"))
                Else
                    txtHarga.Text = Reader.GetValue(1)
                    StatusHarga = "Standard"
                    HargaLama = CDbl(Reader.Item("Harga"))
                End If
                ' The raw value is reformatted so the text box always shows the "###,##0" style
                ' whichever branch ran.
                txtHarga.Text = Format(CDec(txtHarga.Text), "###,##0")
            End While
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Reads the stock of the current item at the chosen location into the form-level Stock field.
    ''' </summary>
    Sub CEK_Stock()
        cmdStock = New SqlCommand

        With cmdStock
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            .CommandText = "SELECT Stock FROM Lokasi_Stock WHERE Kode=@KodeBrg And Lokasi=@Lokasi"
        End With
        Try
            Stock = 0
            Reader = cmdStock.ExecuteReader
            ' When no row matches, Stock stays 0.
            While Reader.Read
                Stock = CDbl(Reader.GetValue(0))
            End While
        Catch ex As Exception
            ' A failed lookup leaves Stock at a very large value rather than 0, so it reports
            ' practically unlimited stock.
            Stock = 1000000000000000000
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' First discount, per unit. rdoRP takes txtDisc as an amount, and rdoPercent takes it as a
    ''' percent of the price. Example: price 10,000 at 10 percent gives Disc 1,000 and Harga2 9,000,
    ''' and qty 3 gives SubDiscount1 3,000. If neither option is checked, Disc keeps its previous
    ''' value.
    ''' </summary>
    Sub HITUNG()
        ' Subtotal is the gross amount before discount. The discount is carried separately in
        ' SubDiscount.
        Subtotal = CDbl(txtQty.Text) * CDbl(txtHarga.Text)
        SubHPP = CDbl(txtQty.Text) * CDbl(txtHPP.Text)
        If rdoRP.Checked Then
            Disc = CDbl(txtDisc.Text)
        ElseIf rdoPercent.Checked Then
            Disc = (CDbl(txtDisc.Text) * CDbl(txtHarga.Text)) / 100
        End If
        Harga2 = CDbl(txtHarga.Text) - Disc
        SubDiscount1 = CDbl(txtQty.Text) * Disc
    End Sub
    ''' <summary>
    ''' Second discount, stacked on the first. In percent mode it is taken from Harga2, the price
    ''' after the first discount. Continuing the example, 5 percent of 9,000 gives Disc2 450, so
    ''' SubDiscount is 3,000 + 3 × 450 = 4,350.
    ''' </summary>
    Sub HITUNG2()
        Subtotal = CDbl(txtQty.Text) * CDbl(txtHarga.Text)
        SubHPP = CDbl(txtQty.Text) * CDbl(txtHPP.Text)
        If rdoRP.Checked Then
            Disc2 = CDbl(txtDisc2.Text)
        ElseIf rdoPercent.Checked Then
            Disc2 = (CDbl(txtDisc2.Text) * Harga2) / 100
        End If
        ' Harga2 is recomputed as price minus the first discount only, the same value HITUNG left.
        Harga2 = CDbl(txtHarga.Text) - Disc
        SubDiscount = SubDiscount1 + (CDbl(txtQty.Text) * Disc2)
    End Sub
    ''' <summary>
    ''' Next line number for the invoice is MAX(Idx) + 1, as text in strIDx. An invoice with no
    ''' staged rows gets 1, and a highest Idx of 4 gives "5".
    ''' </summary>
    Sub GET_IDx()
        Dim IDxx As Integer
        Dim CMD As New SqlClient.SqlCommand("SELECT MAX([Idx]) AS MaxIDx FROM JualDetailTemp WHERE NoFak=@NoFak", SQL_Conn.Open)
        CMD.Parameters.AddWithValue("@NoFak", txtNoFak.Text)
        Dim MaxIDx As Object = CMD.ExecuteScalar()
        If MaxIDx Is DBNull.Value Then
            IDxx = 1
        Else
            strIDx = CStr(MaxIDx)
            IDxx = MaxIDx + 1
        End If
        strIDx = IDxx.ToString
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Adds a new staged row. It runs GET_IDx first so the row gets the next Idx.
    ''' </summary>
    Sub INSERT_DETAIL_TEMP()
        GET_IDx()
        cmdJualDetailTemp = New SqlCommand

        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into JualDetailTemp(NoFak,Idx,TglFak,Jenis,KodeBrg,NamaBrg,HPP,Harga,Discount,Qty,Satuan,SubHPP,Subtotal,SubDiscount,UserID,Lokasi)" & _
                                        "VALUES (@NoFak,@Idx,@TglFak,@Jenis,@KodeBrg,@Nama,@HPP,@Harga,@Discount,@Qty,@Satuan,@SubHPP,@Subtotal,@SubDiscount,@UserID,@Lokasi)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Idx", strIDx)
            .Parameters.AddWithValue("@TglFak", lblDate.Text)
            .Parameters.AddWithValue("@Jenis", Jenis)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@Nama", txtNamaBarang.Text)
            .Parameters.AddWithValue("@HPP", Convert.ToDecimal(txtHPP.Text))
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(txtHarga.Text))
            ' Discount stores the combined per-unit discount Disc + Disc2. CEK_TEMP and
            ' UPDATE_DETAIL_TEMP match rows on this value.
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
    ''' Merges the new entry into the row found by CEK_TEMP, so it needs Adding True and the Old*
    ''' values from that call. The row keeps its Idx.
    ''' </summary>
    Sub UPDATE_DETAIL_TEMP()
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
            ' Quantity and the three totals are added to the stored ones. Example: old Qty 2 plus
            ' new 3 writes 5, and an old Subtotal of 20,000 plus a new 30,000 writes 50,000.
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(CDbl(txtQty.Text) + OldQty))
            .Parameters.AddWithValue("@Satuan", txtSatuan.Text)
            .Parameters.AddWithValue("@SubHPP", Convert.ToDecimal(SubHPP + OldSubHPP))
            .Parameters.AddWithValue("@Subtotal", Convert.ToDecimal(Subtotal + OldSubTotal))
            .Parameters.AddWithValue("@SubDiscount", Convert.ToDecimal(SubDiscount + OldSubDisc))
            .Parameters.AddWithValue("@UserID", lblUserID.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)

            ' The WHERE clause uses the same keys as CEK_TEMP. Because it matches on Harga and
            ' Discount, the row is found only if those match what CEK_TEMP saw.
            .CommandText = "UPDATE JualDetailTemp SET NoFak=@NoFak,Idx=@Idx,TglFak=@TglFak,Jenis=@Jenis,KodeBrg=@KodeBrg," & _
                                "NamaBrg=@Nama,HPP=@HPP,Harga=@Harga,Discount=@Discount,Qty=@Qty,Satuan=@Satuan,SubHPP=@SubHPP," & _
                                "Subtotal=@Subtotal,SubDiscount=@SubDiscount,UserID=@UserID,Lokasi=@Lokasi" & _
                                " WHERE NoFak=@NoFak AND KodeBrg=@KodeBrg AND Lokasi=@Lokasi And Harga=@Harga AND Discount=@Discount"
        End With

        Try
            cmdJualDetailTemp.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Reloads the staged lines of the current invoice into the grid, ordered by Idx so they appear
    ''' in entry order. The invoice number is concatenated into the SQL, so single quotes are
    ''' doubled to keep the literal intact.
    ''' </summary>
    Sub INS_DGX()
        strSQLJualDetailTemp = "Select * From JualDetailTemp Where NoFak='" & txtNoFak.Text.Replace("'", "''") & "' Order By Idx"
        SELECT_JualDetailTemp()

        ' The grid binds to the MDT_JualDetailTemp table through the data set's view manager, then
        ' FORMAT_DGX applies the column layout.
        With DGX
            .DataSource = dsJualDetailTemp.DefaultViewManager
            .DataMember = "MDT_JualDetailTemp"
        End With

        FORMAT_DGX()
    End Sub

#End Region

End Class
