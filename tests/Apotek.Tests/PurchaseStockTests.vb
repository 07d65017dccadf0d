Imports System.Reflection
Imports Apotek

''' <summary>Purchases, purchase returns and the stock jobs (ribbon Transaksi).</summary>
Public Class PurchaseStockTests
    ''' <summary>
    ''' Seeds supplier S01, B001 (Box, cost 1,000) and B002 (Strip, cost 2,000) with 5 each in
    ''' Gudang, plus a location Toko for transfers. Each test opens its own form from the ribbon.
    ''' </summary>
    Public Sub New()
        Host.Fresh()
        Exec("INSERT INTO Supplier (Kode, Nama, Alamat, Telepon, SaldoAwal) VALUES ('S01', 'PBF Sehat', '-', '-', 0)")
        Exec("INSERT INTO Barang (Kode, Nama, Jenis, Satuan, HPP, Harga, Harga_G, Harga_GS, Stocked) VALUES ('B001', 'Paracetamol Box', 1, 'Box', 1000, 1500, 1400, 1300, 1)")
        Exec("INSERT INTO Barang (Kode, Nama, Jenis, Satuan, HPP, Harga, Harga_G, Harga_GS, Stocked) VALUES ('B002', 'Paracetamol Strip', 1, 'Strip', 2000, 3000, 2800, 2600, 1)")
        Exec("INSERT INTO Lokasi (Kode, Nama) VALUES ('Toko', 'Toko Depan')")
        Exec("INSERT INTO Stock_Awal (Kode, Lokasi, Stock) VALUES ('B001', 'Gudang', 5)")
        Exec("INSERT INTO Stock_Awal (Kode, Lokasi, Stock) VALUES ('B002', 'Gudang', 5)")
        Host.LogIn()
    End Sub

    ''' <summary>
    ''' Stock of an item at a location, Gudang unless one is given.
    ''' </summary>
    Private Function Stock(kode As String, Optional lokasi As String = "Gudang") As Decimal
        Return CDec(Scalar("SELECT Stock FROM Lokasi_Stock WHERE Kode = @p0 AND Lokasi = @p1", kode, lokasi))
    End Function

    ''' <summary>Debit and credit of the journal of a transaction.</summary>
    Private Function Journal(noTrx As Object) As Decimal()
        ' Comparing the two sums checks that a journal balances and shows its size in one
        ' assertion.
        Return {CDec(Scalar("SELECT SUM(Debet) FROM Jurnal_Detail WHERE No_Trx = @p0", noTrx)),
                CDec(Scalar("SELECT SUM(Kredit) FROM Jurnal_Detail WHERE No_Trx = @p0", noTrx))}
    End Function

    ''' <summary>
    ''' Types into a control and presses Enter, which is how each field of these forms is committed.
    ''' </summary>
    Private Sub Enter(c As Control, text As String)
        c.Text = text
        Press(c, Keys.Enter)
    End Sub

    ''' <summary>
    ''' DataGridView has no public way to raise a cell double click, so its protected
    ''' OnCellDoubleClick is called through reflection. CurrentCell is set first so a handler that
    ''' reads the current row finds this one.
    ''' </summary>
    Private Sub DoubleClickRow(grid As DataGridView, row As Integer)
        grid.CurrentCell = grid(0, row)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(0, row)})
    End Sub

    ''' <summary>A purchase from S01 on credit (30 days) through the ribbon: 10 x B001 less 10%, 5 x B002,
    ''' 1,000 off the invoice: 18,000 to pay.</summary>
    Private Function Buy() As String
        ' At the seeded costs, 10 x 1,000 less 10% is 9,000 and 5 x 2,000 is 10,000. 19,000 less
        ' 1,000 off the invoice leaves the 18,000 owed.
        ClickRibbon("Transaksi", "Pembelian")
        Dim noFak As String = Nothing
        UI(Sub()
               Forms.Purchase_List.btnNew.PerformClick()
               Dim f = Forms.Purchase
               noFak = f.txtNoFak.Text
               Enter(f.txtKode_S, "S01")
               For Each l In {({"B001", "10", "10"}), ({"B002", "5", "0"})}
                   Enter(f.txtKodeBarang, l(0))
                   Enter(f.txtQty, l(1))
                   Enter(f.txtDisc, l(2))
                   ' Enter through the second and third discounts keeps them as the form left
                   ' them.
                   Press(f.txtDisc2, Keys.Enter)
                   Press(f.txtDisc3, Keys.Enter)
               Next
               Enter(f.txtDiscAkhir, "1000")
               ' Paying 0 on a 30-day term leaves the whole invoice as payable.
               Enter(f.txtBayar, "0")
               Enter(f.txtJW, "30")
               f.btnSimpan.PerformClick()
           End Sub)
        Return noFak
    End Function

    <Fact>
    Public Sub PurchaseOnCreditWritesStockPayableAndJournal()
        Dim noFak = Buy()
        ' 5 seeded plus the 10 and 5 bought.
        Assert.Equal(15D, Stock("B001"))
        Assert.Equal(10D, Stock("B002"))
        Assert.Equal(18000D, CDec(Scalar("SELECT Sisa_Faktur FROM BeliHead WHERE NoFaktur = @p0", noFak)))
        Assert.Equal(18000D, CDec(Scalar("SELECT Saldo FROM Supplier_Detail WHERE Kode = 'S01'")))
        Dim jid = Scalar("SELECT Jurnal_ID FROM BeliHead WHERE NoFaktur = @p0", noFak)
        ' Both sides total 20,000, equal to 10 x 1,000 plus 5 x 2,000, while the payable account
        ' is credited only the 18,000 owed.
        Assert.Equal({20000D, 20000D}, Journal(jid))
        Assert.Equal(18000D, CDec(Scalar("SELECT Kredit FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '2211011001'", jid)))
        ' The new purchase that the form opens afterwards holds the only other journal number.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Head")))
        ' A new item entered from the purchase comes back into it; its selling price is updated there.
        UI(Sub()
               Forms.Purchase.btnNew.PerformClick()
               With Forms.Barang
                   .btnBaru.PerformClick()
                   .txtKodeBrg.Text = "B003" : .txtNama.Text = "Vitamin C" : .txtKodeJenis.Text = "1" : .txtSatuan.Text = "Botol"
                   .txtHPP.Text = "3000" : .txtHarga.Text = "4000" : .txtHarga_G.Text = "3800" : .txtHarga_GS.Text = "3600"
                   ' Enter on the consignor box keeps its default.
                   Press(.txtConsignor, Keys.Enter)
                   .txtStock_A.Text = "0"
                   .btnSimpan.PerformClick()
               End With
               Assert.Equal("Vitamin C", Forms.Purchase.txtNamaBarang.Text)
               Forms.Purchase.txtHarga.Text = "4500"
               Forms.Purchase.btnUpdate.PerformClick()
           End Sub)
        ' The price is read from Barang, not from the form, so the update reached the item table.
        Assert.Equal(4500D, CDec(Scalar("SELECT Harga FROM Barang WHERE Kode = 'B003'")))
        ' Deleting it from the list takes its lines, payable and journal.
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               Forms.Purchase_List.btnRefresh.PerformClick()
               ' Delete on the refreshed list removes its selected row, the one saved purchase,
               ' and the queued Yes confirms it.
               Press(Forms.Purchase_List.DGX, Keys.Delete)
           End Sub)
        Assert.Equal(5D, Stock("B001"))
        Assert.Equal(0D, CDec(Scalar("SELECT Saldo FROM Supplier_Detail WHERE Kode = 'S01'")))
        ' No journal line is left anywhere in the database after the delete.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Detail")))
    End Sub

    <Fact>
    Public Sub PurchaseReturnReducesStockPayableAndInvoice()
        ' Buy leaves the invoice at 18,000 with 15 of B001 and 10 of B002, and the return then
        ' takes 2 of each.
        Dim noFak = Buy()
        ClickRibbon("Transaksi", "Retur Pembelian")
        UI(Sub()
               Forms.Purchase_Return_List.btnNew.PerformClick()
               Dim f = Forms.Purchase_Return
               Enter(f.txtKode_S, "S01")
               ' Cari Faktur brings up the purchase list, and a double click on its first row, the
               ' invoice from Buy, picks it for the return.
               f.btnCariFaktur.PerformClick()
               Forms.Purchase_List.btnRefresh.PerformClick()
               DoubleClickRow(Forms.Purchase_List.DGX, 0)
               For Each kode In {"B001", "B002"}
                   Enter(f.txtKodeBrg, kode)
                   Enter(f.txtQty, "2")
                   Enter(f.txtKet, "Rusak")
               Next
               f.btnSimpan.PerformClick()
           End Sub)
        ' The last message is the save confirmation.
        Assert.Equal("Data Tersimpan", Messages.Last)
        ' 15 - 2 = 13 and 10 - 2 = 8. 2 x 1,000 + 2 x 2,000 = 6,000 comes off 18,000, leaving
        ' 12,000 on both the invoice and the supplier.
        Assert.Equal(13D, Stock("B001"))
        Assert.Equal(8D, Stock("B002"))
        Assert.Equal(12000D, CDec(Scalar("SELECT Sisa_Faktur FROM BeliHead WHERE NoFaktur = @p0", noFak)))
        Assert.Equal(12000D, CDec(Scalar("SELECT Saldo FROM Supplier_Detail WHERE Kode = 'S01'")))
        ' The return takes the goods out of stock and the amount off the payable.
        Dim jid = Scalar("SELECT Jurnal_ID FROM ReturBeliHead")
        Assert.Equal({6000D, 6000D}, Journal(jid))
        ' The return debits the same payable account the purchase credited, by the 6,000 returned.
        Assert.Equal(6000D, CDec(Scalar("SELECT Debet FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '2211011001'", jid)))
        Assert.Equal(6000D, CDec(Scalar("SELECT Kredit FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '1111031001'", jid)))
        ' Deleting the return from its list gives the invoice its balance back.
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               Forms.Purchase_Return_List.btnRefresh.PerformClick()
               ' Deleting the return restores B001 to 15 and removes its journal lines as well.
               Press(Forms.Purchase_Return_List.DGX, Keys.Delete)
           End Sub)
        Assert.Equal(18000D, CDec(Scalar("SELECT Sisa_Faktur FROM BeliHead WHERE NoFaktur = @p0", noFak)))
        Assert.Equal(18000D, CDec(Scalar("SELECT Saldo FROM Supplier_Detail WHERE Kode = 'S01'")))
        Assert.Equal(15D, Stock("B001"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Detail WHERE No_Trx = @p0", jid)))
    End Sub

    <Fact>
    Public Sub StockAdjustmentSetsTheCountedStockWithItsJournal()
        ' B001 counted from 5 to 3 is 2 short, valued 2 x 1,000 = 2,000. B002 from 5 to 8 is 3
        ' over, 3 x 2,000 = 6,000.
        ClickRibbon("Transaksi", "Penyesuaian Stock")
        UI(Sub()
               Dim f = Forms.Stock_Atur
               For Each l In {({"B001", "3"}), ({"B002", "8"})}
                   Enter(f.txtKodeBrg, l(0))
                   Enter(f.txtSekarang, l(1))
                   Enter(f.txtKet, "Opname")
                   ' Simpan is pressed for each item, so each gets its own AturStock row and
                   ' journal.
                   f.btnSimpan.PerformClick()
               Next
           End Sub)
        Assert.Equal(3D, Stock("B001"))
        Assert.Equal(8D, Stock("B002"))
        Dim ids = {Scalar("SELECT Jurnal_ID FROM AturStock WHERE KodeBrg = 'B001'"), Scalar("SELECT Jurnal_ID FROM AturStock WHERE KodeBrg = 'B002'")}
        Assert.Equal({2000D, 2000D}, Journal(ids(0)))
        ' The shortage is debited to one account and the surplus credited to another, each for its
        ' own amount.
        Assert.Equal(2000D, CDec(Scalar("SELECT Debet FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '4411011005'", ids(0))))
        Assert.Equal({6000D, 6000D}, Journal(ids(1)))
        Assert.Equal(6000D, CDec(Scalar("SELECT Kredit FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '3311011005'", ids(1))))
        ' B001's row opened from the refreshed list and saved again keeps its own figures.
        UI(Sub()
               Dim f = Forms.Stock_Atur
               ' Right after a save Simpan is disabled.
               Assert.False(f.btnSimpan.Enabled)
               f.btnRefresh.PerformClick()
               Assert.Equal(2, f.DGX.RowCount)
               DoubleClickRow(f.DGX, 0)
               ' Saving the reopened row unchanged keeps Selisih at -2, Subtotal at -2,000, stock
               ' at 3 and the journal at 2,000, so the difference is not counted twice.
               Press(f.txtKet, Keys.Enter)
               f.btnSimpan.PerformClick()
           End Sub)
        Assert.Equal(3D, Stock("B001"))
        Assert.Equal({-2D, -2000D}, {CDec(Scalar("SELECT Selisih FROM AturStock WHERE KodeBrg = 'B001'")), CDec(Scalar("SELECT Subtotal FROM AturStock WHERE KodeBrg = 'B001'"))})
        Assert.Equal({2000D, 2000D}, Journal(ids(0)))
    End Sub

    <Fact>
    Public Sub SplittingABoxIntoStripsMovesStockAndRevaluesTheCost()
        ' Two identical splits, each of 2 boxes into 4 strips.
        ClickRibbon("Transaksi", "Pecah Stock")
        UI(Sub()
               Forms.Pecah_Stock_List.btnNew.PerformClick()
               Dim f = Forms.Pecah_Stock
               For i = 1 To 2
                   Enter(f.txtKodeBrg, "B001")
                   Enter(f.txtQty, "2")
                   Enter(f.txtKodeBrg2, "B002")
                   ' The first time 2 boxes (2,000) make 4 strips costing 8,000: the strip's cost
                   ' is revalued to 500 through LR_By_HPP, which then allows saving the split.
                   Answers.Enqueue(DialogResult.Yes)
                   Enter(f.txtQty2, "4")
                   If i = 1 Then
                       ' Enter keeps the new cost the form proposes, 500, and Simpan saves the
                       ' revaluation.
                       Press(Forms.LR_By_HPP.txtHPP_Baru, Keys.Enter)
                       Forms.LR_By_HPP.btnSimpan.PerformClick()
                   End If
                   ' Only the first pass goes through LR_By_HPP, because by the second B002
                   ' already costs 500, the 2,000 of two boxes over 4 strips.
                   f.btnSimpan.PerformClick()
               Next
           End Sub)
        ' Two splits take 4 boxes, 5 - 4 = 1, and add 8 strips, 5 + 8 = 13.
        Assert.Equal(1D, Stock("B001"))
        Assert.Equal(13D, Stock("B002"))
        ' A split deleted from the list's menu gives its stock back.
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               Forms.Pecah_Stock_List.btnRefresh.PerformClick()
               Forms.Pecah_Stock_List.DGX.CurrentCell = Forms.Pecah_Stock_List.DGX(0, 0)
               ' Hapus is reached through the grid's context menu for the current row, the first
               ' split. The queued Yes confirms it, giving back 2 boxes and taking out 4 strips.
               Forms.Pecah_Stock_List.DGX.ContextMenuStrip.Items("HapusToolStripMenuItem").PerformClick()
           End Sub)
        Assert.Equal(3D, Stock("B001"))
        Assert.Equal(9D, Stock("B002"))
        ' The revalued cost of 500 stays after the split is deleted.
        Assert.Equal(500D, CDec(Scalar("SELECT HPP FROM Barang WHERE Kode = 'B002'")))
        ' 5 strips in stock lose 1,500 each.
        Dim jid = Scalar("SELECT Jurnal_ID FROM LR_By_HPP WHERE KodeBrg = 'B002'")
        Assert.Equal({7500D, 7500D}, Journal(jid))
        Assert.Equal(7500D, CDec(Scalar("SELECT Debet FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '4411011004'", jid)))
    End Sub

    <Fact>
    Public Sub TransferMovesStockBetweenLocations()
        ' The Finally turns MultiLocation off again even if a step throws.
        Settings.MultiLocation = True
        Try
            ClickRibbon("Transaksi", "Transfer Stock")
            UI(Sub()
                   Forms.Stock_Transfer_List.btnNew.PerformClick()
                   Dim f = Forms.Stock_Transfer
                   Enter(f.cboLocationFrom, "Gudang")
                   Enter(f.cboLocationTo, "Toko")
                   For Each kode In {"B001", "B002"}
                       Enter(f.txtKodeBrg, kode)
                       Enter(f.txtQty, "2")
                   Next
                   f.btnSimpan.PerformClick()
               End Sub)
        Finally
            Settings.MultiLocation = False
        End Try
        ' 2 of each moved: Gudang 5 - 2 = 3 and Toko 0 + 2 = 2.
        Assert.Equal({3D, 2D, 3D, 2D}, {Stock("B001"), Stock("B001", "Toko"), Stock("B002"), Stock("B002", "Toko")})
        Assert.Equal("Toko", Scalar("SELECT Ke FROM Stock_Transfer_Head"))
        ' The next transfer's first line is numbered 1 again.
        UI(Sub()
               ' The second transfer is entered on Forms.Stock_Transfer after the setting has been
               ' reset.
               Dim f = Forms.Stock_Transfer
               Enter(f.cboLocationFrom, "Gudang")
               Enter(f.cboLocationTo, "Toko")
               Enter(f.txtKodeBrg, "B001")
               Enter(f.txtQty, "1")
               f.btnSimpan.PerformClick()
           End Sub)
        ' The one-unit line is found by Jumlah = 1 because the first transfer's lines hold 2.
        Assert.Equal(1, CInt(Scalar("SELECT Idx FROM Stock_Transfer WHERE Jumlah = 1")))
    End Sub

    <Fact>
    Public Sub InternalUseTakesStockWithItsJournal()
        ClickRibbon("Transaksi", "Penggunaan Stock")
        UI(Sub()
               Forms.Penggunaan_Stock_List.btnNew.PerformClick()
               Dim f = Forms.Penggunaan_Stock
               ' Ubah HPP of B002 (cost 2,000, stock 5) to 2,100 revalues the stock by 5 x 100.
               Enter(f.txtKodeBrg, "B002")
               ' The revaluation form opened here is closed without saving, so B002 keeps its cost
               ' of 2,000.
               f.btnHPP.PerformClick()
               Enter(Forms.LR_By_HPP.txtHPP_Baru, "2100")
               Assert.Equal({"2,000", "100", "500"}, {Forms.LR_By_HPP.txtHPP_Lama.Text, Forms.LR_By_HPP.txtSelisih.Text, Forms.LR_By_HPP.txtSubtotal.Text})
               Forms.LR_By_HPP.btnClose.PerformClick()
               For Each kode In {"B001", "B002"}
                   Enter(f.txtKodeBrg, kode)
                   Enter(f.txtQty, "2")
               Next
               f.mnuSimpan.PerformClick()
               f.btnSimpan.PerformClick()
           End Sub)
        ' 5 - 2 = 3 for each item, and the usage totals 2 x 1,000 + 2 x 2,000 = 6,000, which shows
        ' B002 was taken at its unchanged cost.
        Assert.Equal(3D, Stock("B001"))
        Assert.Equal(3D, Stock("B002"))
        ' The head is found by that total.
        Dim jid = Scalar("SELECT Jurnal_ID FROM PStockHead WHERE Total = 6000")
        Assert.Equal({6000D, 6000D}, Journal(jid))
        Assert.Equal(6000D, CDec(Scalar("SELECT Debet FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '4411011006'", jid)))
    End Sub

    <Fact>
    Public Sub MistakesAreRefused()
        ClickRibbon("Transaksi", "Pembelian")
        UI(Sub()
               Forms.Purchase_List.btnNew.PerformClick()
               ' A letter typed into the quantity comes back as ChrW(0), while a digit comes back
               ' unchanged, so the letter is refused and the digit kept.
               Assert.Equal(ChrW(0), Type(Forms.Purchase.txtQty, "a"c))
               Assert.Equal("5"c, Type(Forms.Purchase.txtQty, "5"c))
               Enter(Forms.Purchase.txtKode_S, "S99")
               Enter(Forms.Purchase.txtKodeBarang, "X99")
           End Sub)
        ClickRibbon("Transaksi", "Retur Pembelian")
        UI(Sub()
               Forms.Purchase_Return_List.btnNew.PerformClick()
               Enter(Forms.Purchase_Return.txtKodeBrg, "X99")
           End Sub)
        ClickRibbon("Transaksi", "Penyesuaian Stock")
        UI(Sub() Enter(Forms.Stock_Atur.txtKodeBrg, "X99"))
        ClickRibbon("Transaksi", "Penggunaan Stock")
        UI(Sub()
               Forms.Penggunaan_Stock_List.btnNew.PerformClick()
               Enter(Forms.Penggunaan_Stock.txtKodeBrg, "X99")
           End Sub)
        ClickRibbon("Transaksi", "Pecah Stock")
        UI(Sub()
               Forms.Pecah_Stock_List.btnNew.PerformClick()
               Enter(Forms.Pecah_Stock.txtKodeBrg, "B001")
               ' The same code as both source and target of a split is refused.
               Enter(Forms.Pecah_Stock.txtKodeBrg2, "B001")
           End Sub)
        Settings.MultiLocation = True
        Try
            ClickRibbon("Transaksi", "Transfer Stock")
            UI(Sub()
                   Forms.Stock_Transfer_List.btnNew.PerformClick()
                   ' "Apotek Lain" is not among the seeded locations, so the destination is
                   ' refused.
                   Enter(Forms.Stock_Transfer.cboLocationTo, "Apotek Lain")
               End Sub)
        Finally
            Settings.MultiLocation = False
        End Try
        ' Purchase, purchase return and stock adjustment share the unknown-item message.
        Assert.Equal(3, Messages.Where(Function(m) m = "Barang dengan kode X99 Tidak ditemukan. Masukkan kembali kode barang atau tekan F5 Untuk Mencari").Count)
        ' The internal-use form words the unknown item with a capital "Barang", the second message
        ' in this list.
        For Each m In {"Supplier dengan kode S99 Tidak ditemukan. Masukkan kembali kode Supplier atau tekan F5 Untuk Mencari",
                       "Barang dengan kode X99 Tidak ditemukan. Masukkan kembali kode Barang atau tekan F5 Untuk Mencari",
                       "Kode Barang Yang Dipecah Tidak Boleh Sama",
                       "Lokasi Tidak Tersedia"}
            Assert.Contains(m, Messages)
        Next
    End Sub

    <Fact>
    Public Sub PurchaseClosedWithTutupTakesItsWindowAlong()
        ClickRibbon("Transaksi", "Pembelian")
        ' h keeps the window handle so it can be checked after the form is gone.
        Dim first As Form = Nothing, h As IntPtr
        UI(Sub() Forms.Purchase_List.btnNew.PerformClick())
        ' The queued OK answers the dialog raised by Tutup.
        Answers.Enqueue(DialogResult.OK)
        UI(Sub()
               first = Forms.Purchase
               ' A form that became an MDI child while it loaded still holds its window.
               Assert.True(first.IsHandleCreated)
               h = first.Handle
               Forms.Purchase.btnClose.PerformClick()
           End Sub)
        Pump()
        UI(Sub()
               Assert.True(first.IsDisposed)
               ' NativeWindow.FromHandle returning Nothing shows the window was destroyed with the
               ' form.
               Assert.Null(NativeWindow.FromHandle(h))
               ' A new purchase then gets a new form instance, an MDI child of MDI_Parent with its
               ' own handle.
               Forms.Purchase_List.btnNew.PerformClick()
               Assert.NotSame(first, Forms.Purchase)
               Assert.Same(Forms.MDI_Parent, Forms.Purchase.MdiParent)
               Assert.True(Forms.Purchase.IsHandleCreated)
           End Sub)
    End Sub

    <Fact>
    Public Sub CashPurchaseWithANewCostFromItsHppButton()
        ClickRibbon("Transaksi", "Pembelian")
        UI(Sub()
               Forms.Purchase_List.btnNew.PerformClick()
               Dim f = Forms.Purchase
               Enter(f.txtKode_S, "S01")
               Enter(f.txtKodeBarang, "B001")
               ' Cost 1,000 to 1,100: with PPN off the prices proposed are cost x 1.2 and x 1.1.
               f.btnHPP.PerformClick()
               Dim lr = Forms.LR_By_HPP
               Enter(lr.txtHPP_Baru, "1100")
               Assert.Equal({"1320", "1210"}, {lr.txtHarga.Text, lr.txtHarga_G.Text})
               lr.btnSimpan.PerformClick()
               ' Saving also disposes the revaluation form.
               Assert.True(lr.IsDisposed)
               Enter(f.txtQty, "10")
               Enter(f.txtDisc, "0")
               Press(f.txtDisc2, Keys.Enter)
               Press(f.txtDisc3, Keys.Enter)
               ' 10 x 1,100 = 11,000 paid in full, credited to the same account the cash sale in
               ' PosTests debits.
               Enter(f.txtBayar, "11000")
               f.btnSimpan.PerformClick()
           End Sub)
        ' The saved revaluation is the only LR_By_HPP row: the closed form left no reserved one.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM LR_By_HPP")))
        ' The proposed 1,320 became B001's selling price.
        Assert.Equal(1320D, CDec(Scalar("SELECT Harga FROM Barang WHERE Kode = 'B001'")))
        Dim jid = Scalar("SELECT Jurnal_ID FROM BeliHead WHERE Supplier = 'S01'")
        Assert.Equal(11000D, CDec(Scalar("SELECT Kredit FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '1111011001'", jid)))
    End Sub
End Class
