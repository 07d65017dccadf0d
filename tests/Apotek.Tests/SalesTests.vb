Imports Apotek

''' <summary>Invoice sales, sales orders, the POS sales list and sales returns (ribbon Transaksi).</summary>
Public Class SalesTests
    Implements IDisposable

    ''' <summary>
    ''' Each test starts from a fresh database with one wholesale customer, one salesman and two
    ''' items holding 10 each in Gudang, then logs in; the expected figures below are derived from
    ''' these rows.
    ''' </summary>
    Public Sub New()
        Host.Fresh()
        ' TipeHarga 'Grosir' makes the forms price C01's lines from Harga_G, so B001 sells at 1400
        ' and B002 at 2800 rather than 1500 and 3000.
        Exec("INSERT INTO Customer (Kode, Nama, Alamat, Region, Telepon, SaldoAwal, Grosir, TipeHarga) VALUES ('C01', 'Apotik Jaya', 'Jl. Mawar', '-', '-', 0, 1, 'Grosir')")
        Exec("INSERT INTO Salesman (Salesman, Target) VALUES ('Budi', 0)")
        ' Harga, Harga_G and Harga_GS are the three price tiers; the repricing test expects
        ' Harga_GS (1300 and 2600) for a 'Grosir Special' customer.
        Exec("INSERT INTO Barang (Kode, Nama, Jenis, Satuan, Satuan_G, HPP, Harga, Harga_G, Harga_GS, Disc, Stocked) VALUES ('B001', 'Paracetamol', 1, 'Strip', '0', 1000, 1500, 1400, 1300, 0, 1)")
        Exec("INSERT INTO Barang (Kode, Nama, Jenis, Satuan, Satuan_G, HPP, Harga, Harga_G, Harga_GS, Disc, Stocked) VALUES ('B002', 'Amoxicillin', 1, 'Strip', '0', 2000, 3000, 2800, 2600, 0, 1)")
        ' Both items start with 10 in Gudang, the location Stock reads, so each stock assert is 10
        ' minus what was sold plus what came back.
        Exec("INSERT INTO Stock_Awal (Kode, Lokasi, Stock) VALUES ('B001', 'Gudang', 10)")
        Exec("INSERT INTO Stock_Awal (Kode, Lokasi, Stock) VALUES ('B002', 'Gudang', 10)")
        Host.LogIn()
    End Sub

    ''' <summary>Closes the windows as a user does, so their closing code runs before the next test.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        UI(Sub() Array.ForEach(Forms.MDI_Parent.MdiChildren, Sub(f) f.Close()))
    End Sub

    Private Sub DoubleClick(g As DataGridView)
        ' Calls the grid's protected OnCellDoubleClick through reflection for cell (0, 0), so the
        ' CellDoubleClick handler runs for the first row just as it would for a user's double
        ' click.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(0, 0)})
    End Sub

    Private Function Stock(kode As String) As Decimal
        ' Current stock of an item at Gudang as Lokasi_Stock reports it; the tests compare it with
        ' the seeded 10 to see what a sale, return or delete moved.
        Return CDec(Scalar("SELECT Stock FROM Lokasi_Stock WHERE Kode = @p0 AND Lokasi = 'Gudang'", kode))
    End Function

    Private Function Sum(sql As String, ParamArray args() As Object) As Decimal
        ' Scalar gives Nothing when no row comes back and DBNull when SUM has nothing to add; both
        ' become 0, so asserts after a delete can expect 0 instead of failing on the conversion.
        Dim v = Scalar(sql, args)
        Return If(v Is Nothing OrElse IsDBNull(v), 0D, CDec(v))
    End Function

    ''' <summary>One line: item code, quantity, first discount (percent), as the cashier keys them.</summary>
    Private Sub Line(f As Form, kode As String, qty As String, disc As String)
        ' Finds each control by name anywhere under the form, so the same keying works on
        ' Sales_Faktur and Sales_Order; Find(...)(0) throws if a form has no control of that name.
        Dim c = Function(name As String) f.Controls.Find(name, True)(0)
        c("txtKodeBarang").Text = kode
        Press(c("txtKodeBarang"), Keys.Enter)
        c("txtQty").Text = qty
        Press(c("txtQty"), Keys.Enter)
        ' Enter on txtHarga keeps the price the form filled in for the customer's tier, and Enter
        ' on txtDisc2 leaves the second discount as it is; the presses follow the order in which
        ' the forms move between fields.
        Press(c("txtHarga"), Keys.Enter)
        c("txtDisc").Text = disc
        Press(c("txtDisc"), Keys.Enter)
        Press(c("txtDisc2"), Keys.Enter)
    End Sub

    ''' <summary>Customer C01 (wholesale prices), salesman Budi, 2 x B001 at 10% off and 1 x B002, 1,000 paid in cash, due in 30 days.</summary>
    Private Function Invoice() As String
        Dim noFak As String = Nothing
        UI(Sub()
               Dim f = Forms.Sales_Faktur
               ' The number is read before saving, because the tests afterwards look up the saved
               ' rows by it.
               noFak = f.txtNoFak.Text
               f.txtKode_C.Text = "C01"
               Press(f.txtKode_C, Keys.Enter)
               f.cboSalesman.SelectedValue = "Budi"
               ' With Harga_G prices the lines are 2 x 1400 at 10% off (2520) and 1 x 2800; the
               ' invoice test turns these into a total of 5600 with 4320 left to pay.
               Line(f, "B001", "2", "10")
               Line(f, "B002", "1", "0")
               f.txtBayar.Text = "1000"
               Press(f.txtBayar, Keys.Enter)
               f.txtJW.Text = "30"
               Press(f.txtJW, Keys.Enter)
               ' Reply for the question the save raises; the invoice test then finds cryRpt set to
               ' rptNota_Medium, so Yes leads to printing the note.
               Answers.Enqueue(DialogResult.Yes)
               f.btnSimpan.PerformClick()
           End Sub)
        Return noFak
    End Function

    <Fact>
    Public Sub InvoiceSaleWritesStockReceivableAndJournal()
        ' The ribbon caption holds the shortcut on a second line, so the caption is matched with
        ' vbCrLf.
        ClickRibbon("Transaksi", "Faktur" & vbCrLf & "F2")
        UI(Sub() Forms.Sales_List_Faktur.btnNew.PerformClick())
        Dim noFak = Invoice()
        ' Total is the sum before line discounts: 2 x 1400 + 2800 = 5600.
        Assert.Equal(5600D, Sum("SELECT Total FROM JualHead WHERE NoFaktur = @p0 AND SalesType = 'Faktur' AND Salesman = 'Budi'", noFak))
        ' The remainder after the 10% line discount and the payment: 5600 - 280 - 1000 = 4320.
        Assert.Equal(4320D, Sum("SELECT Sisa_Faktur FROM JualHead WHERE NoFaktur = @p0", noFak))
        ' The due date is the sale day plus the 30 days keyed into txtJW.
        Assert.Equal(Date.Today.AddDays(30), CDate(Scalar("SELECT JTempo FROM JualHead WHERE NoFaktur = @p0", noFak)))
        ' Customer_Detail carries the same 4320 as the customer's balance.
        Assert.Equal(4320D, Sum("SELECT Saldo FROM Customer_Detail WHERE Kode = 'C01'"))
        Assert.Equal(8D, Stock("B001"))
        Assert.Equal(9D, Stock("B002"))
        Dim jid = Scalar("SELECT Jurnal_ID FROM JualHead WHERE NoFaktur = @p0", noFak)
        ' Account 1111021001 is debited the unpaid 4320 and 1111011001 the 1000 paid; the assert
        ' after them checks that debit and credit totals of the journal match.
        Assert.Equal(4320D, Sum("SELECT Debet FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '1111021001'", jid))
        Assert.Equal(1000D, Sum("SELECT Debet FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '1111011001'", jid))
        Assert.Equal(Sum("SELECT SUM(Debet) FROM Jurnal_Detail WHERE No_Trx = @p0", jid), Sum("SELECT SUM(Kredit) FROM Jurnal_Detail WHERE No_Trx = @p0", jid))
        UI(Sub() Assert.EndsWith("rptNota_Medium.rpt", Public_Var.cryRpt.FileName))
    End Sub

    <Fact>
    Public Sub InvoiceListSearchesReprintsAndDeletesWithHistory()
        ClickRibbon("Transaksi", "Faktur" & vbCrLf & "F2")
        UI(Sub() Forms.Sales_List_Faktur.btnNew.PerformClick())
        Dim noFak = Invoice()
        Dim jid = Scalar("SELECT Jurnal_ID FROM JualHead WHERE NoFaktur = @p0", noFak)
        UI(Sub()
               Dim l = Forms.Sales_List_Faktur
               ' Refresh loads the saved invoice; typing into txtCari filters the grid by customer
               ' name at once, so 'Sehat' matches nothing and 'Jaya' matches Apotik Jaya.
               l.btnRefresh.PerformClick()
               Assert.Equal(1, l.DGX.RowCount)
               l.txtCari.Text = "Sehat"
               Assert.Equal(0, l.DGX.RowCount)
               l.txtCari.Text = "Jaya"
               Assert.Equal(1, l.DGX.RowCount)
               ' Print ulang opens the read-only copy holding both lines, and reprinting puts the
               ' invoice number into the report's selection formula.
               l.PrintUlangToolStripMenuItem.PerformClick()
               Assert.Equal(2, Forms.Sales_Faktur_ReadOnly.DGX.RowCount)
               Forms.Sales_Faktur_ReadOnly.btnReprint.PerformClick()
               Assert.Contains(noFak, Public_Var.cryRpt.RecordSelectionFormula)
               ' The Yes is queued before pressing Down to show that Down does not ask to delete:
               ' the row stays and no delete question appears. Clearing the unused answer keeps a
               ' later dialog from taking it.
               Answers.Enqueue(DialogResult.Yes)
               Press(l.DGX, Keys.Down)
               Assert.Equal(1, l.DGX.RowCount)
               Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Apakah Anda Yakin Akan Menghapus"))
               Answers.Clear()
               ' This Yes answers the question Delete raises.
               Answers.Enqueue(DialogResult.Yes)
               Press(l.DGX, Keys.Delete)
           End Sub)
        ' Deleting writes both lines to History (2 + 1 = 3 units) and removes the header and its
        ' journal rows, and stock and the customer balance return to their seeded values.
        Assert.Equal(3D, Sum("SELECT SUM(Qty) FROM History WHERE NoFak = @p0", noFak))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM JualHead WHERE NoFaktur = @p0", noFak)))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Detail WHERE No_Trx = @p0", jid)))
        Assert.Equal(10D, Stock("B001"))
        Assert.Equal(0D, Sum("SELECT Saldo FROM Customer_Detail WHERE Kode = 'C01'"))
    End Sub

    <Fact>
    Public Sub KasirGoesStraightToTheInvoiceWhichRefusesAnUnknownCustomerAndTooMuchQuantity()
        ' Level Kasir makes the Faktur button open the invoice form directly, without the invoice
        ' list.
        UI(Sub() Public_Var.Level = "Kasir")
        ClickRibbon("Transaksi", "Faktur" & vbCrLf & "F2")
        Assert.Null(OpenForm("Sales_List_Faktur"))
        UI(Sub()
               Dim f = Forms.Sales_Faktur
               Assert.True(f.Visible)
               ' C99 is not seeded, so the form shows the not-found message that Messages
               ' captures.
               f.txtKode_C.Text = "C99"
               Press(f.txtKode_C, Keys.Enter)
               f.txtKodeBarang.Text = "B001"
               Press(f.txtKodeBarang, Keys.Enter)
               ' 11 is more than the 10 in Gudang; the form shows the stock message and sets the
               ' quantity back to the 10 available.
               f.txtQty.Text = "11"
               Press(f.txtQty, Keys.Enter)
               Assert.Equal("10", f.txtQty.Text)
           End Sub)
        Assert.Contains("Customer dengan kode C99 Tidak ditemukan. Masukkan kembali kode Customer atau tekan F5 Untuk Mencari", Messages)
        Assert.Contains("Stock Tidak Mencukupi. Jumlah Stock Paracetamol di Gudang Hanya 10", Messages)
    End Sub

    ''' <summary>An order for C01 through Sales_Order: one line, nothing paid, answering the print question.</summary>
    Private Function Order(kode As String, qty As String, print As DialogResult) As String
        Dim no As String = Nothing
        UI(Sub()
               Dim o = Forms.Sales_Order
               ' The order number is read before saving; when the order is sent later, the invoice
               ' keeps this number.
               no = o.txtNoFak.Text
               o.txtKode_C.Text = "C01"
               Press(o.txtKode_C, Keys.Enter)
               o.cboSalesman.SelectedValue = "Budi"
               Line(o, kode, qty, "0")
               ' Enter on txtBayar with nothing typed leaves nothing paid, and Enter on dtKirim
               ' accepts the delivery date shown.
               Press(o.txtBayar, Keys.Enter)
               Press(o.dtKirim, Keys.Enter)
               Answers.Enqueue(print)
               o.btnSimpan.PerformClick()
           End Sub)
        Return no
    End Function

    <Fact>
    Public Sub OrderIsPrintedChangedAndSentAsAnInvoice()
        ClickRibbon("Transaksi", "Sales Order" & vbCrLf & "F3")
        UI(Sub() Forms.Sales_List_Order.btnNew.PerformClick())
        ' Yes to the print question prints rptOrder_Medium; the total is 3 x 1400 = 4200, and
        ' stock stays at 10 because the order alone moves none.
        Dim no = Order("B001", "3", DialogResult.Yes)
        UI(Sub() Assert.EndsWith("rptOrder_Medium.rpt", Public_Var.cryRpt.FileName))
        Assert.Equal(4200D, Sum("SELECT Total FROM JualHeadOrder WHERE NoFaktur = @p0 AND Salesman = 'Budi'", no))
        Assert.Equal(10D, Stock("B001"))
        UI(Sub()
               Dim l = Forms.Sales_List_Order
               l.btnRefresh.PerformClick()
               ' Edit reopens the same order number in Sales_Order; adding 1 x B002 at 2800 brings
               ' the total to 7000.
               l.EditDataToolStripMenuItem1.PerformClick()
               Dim o = Forms.Sales_Order
               Assert.Equal(no, o.txtNoFak.Text)
               Line(o, "B002", "1", "0")
               Press(o.txtBayar, Keys.Enter)
               Press(o.dtKirim, Keys.Enter)
               Answers.Enqueue(DialogResult.No)
               o.btnSimpan.PerformClick()
               l.btnRefresh.PerformClick()
               ' Kirim opens Sales_Faktur with the order's two lines; saving it with nothing paid
               ' leaves all 7000 outstanding and takes 3 and 1 units off stock.
               l.KirimToolStripMenuItem.PerformClick()
               Dim f = Forms.Sales_Faktur
               Assert.Equal(2, f.DGX.RowCount)
               Press(f.txtBayar, Keys.Enter)
               f.txtJW.Text = "14"
               Press(f.txtJW, Keys.Enter)
               Answers.Enqueue(DialogResult.No)
               f.btnSimpan.PerformClick()
           End Sub)
        Assert.Equal(7000D, Sum("SELECT Total FROM JualHeadOrder WHERE NoFaktur = @p0 AND Terkirim = 1", no))
        Assert.Equal(7000D, Sum("SELECT Sisa_Faktur FROM JualHead WHERE NoFaktur = @p0 AND SalesType = 'Faktur'", no))
        Assert.Equal(7D, Stock("B001"))
        Assert.Equal(9D, Stock("B002"))
        UI(Sub()
               Dim l = Forms.Sales_List_Order
               ' Sent orders are listed only with chkTerkirim checked; deleting one is refused
               ' with a message and the row stays.
               l.chkTerkirim.Checked = True
               l.btnRefresh.PerformClick()
               l.HapusToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Contains("Order Sudah Terkirim, Penghapusan Tidak Diizinkan.", Messages)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM JualHeadOrder WHERE NoFaktur = @p0", no)))
    End Sub

    <Fact>
    Public Sub OrderIsDeletedWithHistory()
        ClickRibbon("Transaksi", "Sales Order" & vbCrLf & "F3")
        UI(Sub() Forms.Sales_List_Order.btnNew.PerformClick())
        ' No answers the print question; the Yes queued next answers the delete question.
        Dim no = Order("B001", "2", DialogResult.No)
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               Forms.Sales_List_Order.btnRefresh.PerformClick()
               Press(Forms.Sales_List_Order.DGX, Keys.Delete)
           End Sub)
        ' The deleted order's line goes to History with its quantity 2, and no order or invoice
        ' row is left under the number.
        Assert.Equal(2D, Sum("SELECT Qty FROM History WHERE NoFak = @p0 AND KodeBrg = 'B001'", no))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM JualHeadOrder WHERE NoFaktur = @p0", no)))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM JualHead WHERE NoFaktur = @p0", no)))
    End Sub

    ''' <summary>A customer of another price tier reprices each order line at its own item's price.</summary>
    <Fact>
    Public Sub OrderLinesAreRepricedForTheNewCustomersTier()
        ' C02's 'Grosir Special' tier takes its prices from Harga_GS.
        Exec("INSERT INTO Customer (Kode, Nama, Alamat, Region, Telepon, SaldoAwal, Grosir, TipeHarga) VALUES ('C02', 'Apotik Sehat', '-', '-', '-', 0, 1, 'Grosir Special')")
        ClickRibbon("Transaksi", "Sales Order" & vbCrLf & "F3")
        UI(Sub()
               Forms.Sales_List_Order.btnNew.PerformClick()
               Dim o = Forms.Sales_Order
               o.txtKode_C.Text = "C01"
               Press(o.txtKode_C, Keys.Enter)
               Line(o, "B001", "1", "0")
               Line(o, "B002", "1", "0")
               ' Changing the customer after lines are keyed asks whether to update them; Yes
               ' reprices B001 to 1300 and B002 to 2600 in JualDetailTemp.
               o.txtKode_C.Text = "C02"
               Answers.Enqueue(DialogResult.Yes)
               Press(o.txtKode_C, Keys.Enter)
           End Sub)
        Assert.Contains("Status Harga berubah. Ubah data yang sudah terinput?", Messages)
        Assert.Equal(1300D, Sum("SELECT Harga FROM JualDetailTemp WHERE KodeBrg = 'B001'"))
        Assert.Equal(2600D, Sum("SELECT Harga FROM JualDetailTemp WHERE KodeBrg = 'B002'"))
    End Sub

    <Fact>
    Public Sub InvoiceTakesAnOrderThroughTheOrderSearch()
        ClickRibbon("Transaksi", "Sales Order" & vbCrLf & "F3")
        UI(Sub() Forms.Sales_List_Order.btnNew.PerformClick())
        ' An unprinted order of 2 x B002 at 2800, that is 5600.
        Dim no = Order("B002", "2", DialogResult.No)
        ClickRibbon("Transaksi", "Faktur" & vbCrLf & "F2")
        UI(Sub()
               Forms.Sales_List_Faktur.btnNew.PerformClick()
               Dim f = Forms.Sales_Faktur
               ' The order search filters on 'Jaya', and Enter on its grid loads the order into
               ' the invoice, which takes over the order's number.
               f.btnCariOrder.PerformClick()
               Forms.Find_Sales_Order.txtCari.Text = "Jaya"
               Press(Forms.Find_Sales_Order.DGX, Keys.Enter)
               Assert.Equal(no, f.txtNoFak.Text)
               Press(f.txtBayar, Keys.Enter)
               Press(f.txtJW, Keys.Enter)
               Answers.Enqueue(DialogResult.No)
               f.btnSimpan.PerformClick()
           End Sub)
        ' The invoice carries the 5600 unpaid, the order is marked Terkirim, and stock falls by 2
        ' units to 8.
        Assert.Equal(5600D, Sum("SELECT Sisa_Faktur FROM JualHead WHERE NoFaktur = @p0 AND SalesType = 'Faktur'", no))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM JualHeadOrder WHERE NoFaktur = @p0 AND Terkirim = 1", no)))
        Assert.Equal(8D, Stock("B002"))
    End Sub

    <Fact>
    Public Sub PosSalesOfACustomerAreListedAndDeletedWithHistory()
        ' A paid POS sale of 2 x B001 at 1500 is written straight to the tables, so this test
        ' covers the list and the delete without the POS form.
        Exec("INSERT INTO JualHead (NoFaktur, TglFaktur, JTempo, Customer, Total, Discount, Bayar, Sisa, Jurnal_ID, SalesType, Lunas, Sisa_Faktur, Salesman, Jenis, Dokter) VALUES ('01261201001', @p0, @p0, 'C01', 3000, 0, 3000, 0, '-', 'POS', 1, 0, '-', 'Umum', '000')", Date.Today)
        Exec("INSERT INTO JualDetail (NoFak, Idx, TglFak, Jenis, KodeBrg, HPP, Harga, Discount, Qty, SubHPP, SubTotal, SubDiscount, UserID, Lokasi) VALUES ('01261201001', 1, @p0, 1, 'B001', 1000, 1500, 0, 2, 2000, 3000, 0, '01', 'Gudang')", Date.Today)
        ClickRibbon("Master Data", "Customers/Member")
        UI(Sub()
               ' The customer list's menu opens Sales_List filtered to this customer's sales.
               Forms.Customer_List.TampilkanPenjualanToolStripMenuItem1.PerformClick()
               Dim l = Forms.Sales_List
               Assert.Equal(1, l.DGX.RowCount)
               ' Enter on a row does not open the sale for changes; it shows the message that
               ' starts 'Untuk melakukan perubahan terhadap transaksi ini'.
               Press(l.DGX, Keys.Enter)
               Answers.Enqueue(DialogResult.Yes)
               Press(l.DGX, Keys.Delete)
               Assert.Equal(0, l.DGX.RowCount)
           End Sub)
        Assert.Contains(Messages, Function(m) m.StartsWith("Untuk melakukan perubahan terhadap transaksi ini"))
        ' Deleting moves the 2 units to History and removes the detail rows, so Gudang shows the
        ' seeded 10 again.
        Assert.Equal(2D, Sum("SELECT Qty FROM History WHERE NoFak = '01261201001'"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM JualDetail")))
        Assert.Equal(10D, Stock("B001"))
    End Sub

    <Fact>
    Public Sub ReturnAgainstAnInvoiceLowersTheReceivableAndItsDeleteRestoresIt()
        ' An unpaid invoice of 3 x B001 at 1500 (4500) is seeded, which leaves Gudang at 10 - 3 =
        ' 7.
        Exec("INSERT INTO JualHead (NoFaktur, TglFaktur, JTempo, Customer, Total, Discount, Bayar, Sisa, Jurnal_ID, SalesType, Lunas, Sisa_Faktur, Salesman, Jenis, Dokter) VALUES ('F01261201001', @p0, @p0, 'C01', 4500, 0, 0, 4500, '-', 'Faktur', 0, 4500, 'Budi', 'Other', '000')", Date.Today)
        Exec("INSERT INTO JualDetail (NoFak, Idx, TglFak, Jenis, KodeBrg, HPP, Harga, Discount, Qty, SubHPP, SubTotal, SubDiscount, UserID, Lokasi) VALUES ('F01261201001', 1, @p0, 1, 'B001', 1000, 1500, 0, 3, 3000, 4500, 0, '01', 'Gudang')", Date.Today)
        ClickRibbon("Transaksi", "Retur Penjualan")
        Dim jid As Object = Nothing
        UI(Sub()
               Forms.Sales_Return_List.btnNew.PerformClick()
               Dim r = Forms.Sales_Return
               ' The return's journal number is read from the form before saving, so its journal
               ' rows can be found afterwards.
               jid = r.txtJurnal_ID.Text
               r.txtKode_C.Text = "C01"
               Press(r.txtKode_C, Keys.Enter)
               ' The search opens Sales_List_Faktur, and the double click on its first row copies
               ' that invoice's number into the return.
               r.btnCariFaktur.PerformClick()
               DoubleClick(Forms.Sales_List_Faktur.DGX)
               Assert.Equal("F01261201001", r.txtNoFakJual.Text)
               ' X1 is not an item, so the not-found message is expected; the B001 entered next is
               ' accepted.
               r.txtKodeBrg.Text = "X1"
               Press(r.txtKodeBrg, Keys.Enter)
               r.txtKodeBrg.Text = "B001"
               Press(r.txtKodeBrg, Keys.Enter)
               ' Enter on txtQty keeps the quantity the form proposes; the figures asserted below
               ' show it is 1 unit at 1500.
               Press(r.txtQty, Keys.Enter)
               r.txtKet.Text = "Rusak"
               Press(r.txtKet, Keys.Enter)
               r.btnSimpan.PerformClick()
           End Sub)
        Assert.Contains("Barang dengan kode X1 Tidak ditemukan. Masukkan kembali kode barang atau tekan F5 Untuk Mencari", Messages)
        ' The 1500 comes off both the invoice's remainder and the customer's balance (4500 - 1500
        ' = 3000), one unit goes back into stock (7 + 1 = 8), and the journal credits 1111021001
        ' and debits 4411011003 by 1500.
        Assert.Equal(3000D, Sum("SELECT Sisa_Faktur FROM JualHead WHERE NoFaktur = 'F01261201001'"))
        Assert.Equal(3000D, Sum("SELECT Saldo FROM Customer_Detail WHERE Kode = 'C01'"))
        Assert.Equal(8D, Stock("B001"))
        Assert.Equal(1500D, Sum("SELECT Kredit FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '1111021001'", jid))
        Assert.Equal(1500D, Sum("SELECT Debet FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '4411011003'", jid))
        Answers.Enqueue(DialogResult.Yes)
        ' Deleting the return reverses each of these: 4500 is owed again, stock is back at 7, and
        ' no journal rows are left.
        UI(Sub() Press(Forms.Sales_Return_List.DGX, Keys.Delete))
        Assert.Equal(4500D, Sum("SELECT Sisa_Faktur FROM JualHead WHERE NoFaktur = 'F01261201001'"))
        Assert.Equal(4500D, Sum("SELECT Saldo FROM Customer_Detail WHERE Kode = 'C01'"))
        Assert.Equal(7D, Stock("B001"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Detail WHERE No_Trx = @p0", jid)))
    End Sub
End Class
