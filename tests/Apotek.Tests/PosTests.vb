Imports Apotek

''' <summary>The cashier sale (ribbon Transaksi, POS F1) with its payment, pending and list forms.</summary>
Public Class PosTests
    ''' <summary>
    ''' Each test starts from Host.Fresh and seeds one item, B001 priced 1,500 with 10 in Gudang.
    ''' The POS sale form is already open from the ribbon, so every figure below is traced from
    ''' these two rows.
    ''' </summary>
    Public Sub New()
        Host.Fresh()
        Exec("INSERT INTO Barang (Kode, Nama, Jenis, Satuan, HPP, Harga, Harga_G, Harga_GS, Stocked) VALUES ('B001', 'Paracetamol', 1, 'Strip', 1000, 1500, 1400, 1300, 1)")
        Exec("INSERT INTO Stock_Awal (Kode, Lokasi, Stock) VALUES ('B001', 'Gudang', 10)")
        Host.LogIn()
        ClickRibbon("Transaksi", "POS" & vbCrLf & "F1")
    End Sub

    ''' <summary>Runs a click that opens a modal dialog after this call returns.</summary>
    Private Sub Later(a As Action)
        ' BeginInvoke only posts the action to the MDI parent's thread and returns at once, so the
        ' UI call ends before a ShowDialog inside the action can block it.
        UI(Sub() Forms.MDI_Parent.BeginInvoke(a))
        Pump()
    End Sub

    ''' <summary>
    ''' Enters one sale line the way a cashier does: code, then quantity, then Enter through the
    ''' price, a first discount of 0 and the second discount.
    ''' </summary>
    Private Sub Line(kode As String, qty As String, Optional disc2 As String = Nothing)
        UI(Sub()
               With Forms.Sales
                   .txtKodeBarang.Text = kode
                   Press(.txtKodeBarang, Keys.Enter)
                   .txtQty.Text = qty
                   Press(.txtQty, Keys.Enter)
                   ' Enter without changing the text keeps the price the form filled in, 1,500 for
                   ' B001.
                   Press(.txtHarga, Keys.Enter)
                   .txtDisc.Text = "0"
                   Press(.txtDisc, Keys.Enter)
                   ' Without disc2 the second discount keeps whatever the form put in it, but
                   ' Enter is pressed either way so the line is finished.
                   If disc2 IsNot Nothing Then .txtDisc2.Text = disc2
                   Press(.txtDisc2, Keys.Enter)
               End With
           End Sub)
    End Sub

    ''' <summary>
    ''' Reads B001's running stock in Gudang, which the tests show starting at the seeded 10.
    ''' </summary>
    Private Function Stock() As Decimal
        Return CDec(Scalar("SELECT Stock FROM Lokasi_Stock WHERE Kode = 'B001' AND Lokasi = 'Gudang'"))
    End Function

    ''' <summary>
    ''' The change is read before OK closes the cash-back dialog, while its label still exists.
    ''' </summary>
    Private Function CloseCashBack() As String
        Dim kembali As String = Nothing
        UI(Sub()
               kembali = Forms.Payment_CashBack.lblKembali.Text
               Forms.Payment_CashBack.OK_Button.PerformClick()
           End Sub)
        Pump()
        Return kembali
    End Function

    <Fact>
    Public Sub CashSaleSavesLowersStockPostsJournalAndShowsChange()
        Dim noFak As String = Nothing
        ' The invoice number is read before any line is entered, so the saved rows can be looked
        ' up by it afterwards.
        UI(Sub() noFak = Forms.Sales.txtNoFak.Text)
        Line("B001", "2")
        Line("B001", "1")
        ' 2 + 1 units at 1,500 make 4,500, and paying 5,000 leaves the 500 change read from the
        ' cash-back dialog.
        Later(Sub() Forms.Sales.BayarToolStripMenuItem.PerformClick())
        UI(Sub()
               Forms.Payment.txtBayar.Text = "5000"
               Press(Forms.Payment.txtBayar, Keys.Enter)
           End Sub)
        Later(Sub() Forms.Payment.btnSimpan.PerformClick())
        Assert.Equal("500", CloseCashBack())
        Assert.Equal(4500D, CDec(Scalar("SELECT Total FROM JualHead WHERE NoFaktur = @p0 AND SalesType = 'POS'", noFak)))
        Assert.Equal(3D, CDec(Scalar("SELECT SUM(Qty) FROM JualDetail WHERE NoFak = @p0", noFak)))
        ' 10 seeded less the 3 sold.
        Assert.Equal(7D, Stock())
        Dim jid = Scalar("SELECT Jurnal_ID FROM JualHead WHERE NoFaktur = @p0", noFak)
        Assert.Equal(4500D, CDec(Scalar("SELECT Debet FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '1111011001'", jid)))
        ' The sale's journal balances, with total debit equal to total credit.
        Assert.Equal(CDec(Scalar("SELECT SUM(Debet) FROM Jurnal_Detail WHERE No_Trx = @p0", jid)), CDec(Scalar("SELECT SUM(Kredit) FROM Jurnal_Detail WHERE No_Trx = @p0", jid)))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub CardSaleWritesCardDetailAndPostsToBank()
        Dim noFak As String = Nothing
        UI(Sub() noFak = Forms.Sales.txtNoFak.Text)
        ' 2 x 1,500 = 3,000 paid by card, and stock goes from 10 to 8.
        Line("B001", "2")
        Later(Sub() Forms.Sales.CardPaymentToolStripMenuItem.PerformClick())
        UI(Sub()
               ' Enter on the bank box keeps the bank it already shows.
               Press(Forms.Payment_Card.cboBank, Keys.Enter)
               Forms.Payment_Card.txtNoKartu.Text = "4111"
               Press(Forms.Payment_Card.txtBayar, Keys.Enter)
           End Sub)
        Later(Sub() Forms.Payment_Card.btnSimpan.PerformClick())
        ' A card payment also ends on the cash-back dialog, which must be closed before the rows
        ' are read.
        CloseCashBack()
        Assert.Equal(3000D, CDec(Scalar("SELECT Nominal FROM CardDetail WHERE NoFaktur = @p0 AND NomorKartu = '4111'", noFak)))
        Dim jid = Scalar("SELECT Jurnal_ID FROM JualHead WHERE NoFaktur = @p0", noFak)
        Assert.Equal(3000D, CDec(Scalar("SELECT Debet FROM Jurnal_Detail WHERE No_Trx = @p0 AND KodeAkun = '1111011002'", jid)))
        Assert.Equal(8D, Stock())
    End Sub

    <Fact>
    Public Sub PendingSaleIsParkedAndTakenBack()
        Dim noFak As String = Nothing
        UI(Sub() noFak = Forms.Sales.txtNoFak.Text)
        ' 4 units at 1,500 is the 6,000 that shows again in txtGrandTotal once the sale is taken
        ' back.
        Line("B001", "4")
        UI(Sub() Forms.Sales.PendingTransaksiToolStripMenuItem.PerformClick())
        Assert.Equal(4D, CDec(Scalar("SELECT SUM(Qty) FROM PendingDetail WHERE NoFak = @p0", noFak)))
        UI(Sub() Assert.Equal(0, Forms.Sales.DGX.RowCount))
        Later(Sub() Forms.Sales.btnPending.PerformClick())
        ' Enter on the pending list takes the parked sale back under its own invoice number, and
        ' PendingHead is left empty.
        UI(Sub() Press(Forms.Sales_List_Pending.DGX, Keys.Enter))
        Pump()
        UI(Sub()
               Assert.Equal(noFak, Forms.Sales.txtNoFak.Text)
               Assert.Equal(1, Forms.Sales.DGX.RowCount)
               Assert.Equal("6,000", Forms.Sales.txtGrandTotal.Text)
           End Sub)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM PendingHead")))
    End Sub

    <Fact>
    Public Sub CancelRecordsTheLinesInHistory()
        Dim noFak As String = Nothing
        UI(Sub() noFak = Forms.Sales.txtNoFak.Text)
        Line("B001", "2")
        ' The queued Yes answers the cancel confirmation.
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub() Forms.Sales.btnCancel.PerformClick())
        ' Cancelling copies the two units into History and clears JualDetailTemp, while stock
        ' stays at 10 because the line was never saved as a sale.
        Assert.Equal(2D, CDec(Scalar("SELECT Qty FROM History WHERE NoFak = @p0 AND KodeBrg = 'B001'", noFak)))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM JualDetailTemp WHERE NoFak = @p0", noFak)))
        Assert.Equal(10D, Stock())
    End Sub

    <Fact>
    Public Sub SavedSaleIsReopenedForReprint()
        Dim noFak As String = Nothing
        UI(Sub() noFak = Forms.Sales.txtNoFak.Text)
        Line("B001", "1")
        Later(Sub() Forms.Sales.BayarToolStripMenuItem.PerformClick())
        UI(Sub() Press(Forms.Payment.txtBayar, Keys.Enter))
        Later(Sub() Forms.Payment.btnSimpan.PerformClick())
        CloseCashBack()
        ' Enter on the saved-sales list reopens the sale in "Edit" mode with its one line.
        Later(Sub() Forms.Sales.btnBrowse.PerformClick())
        UI(Sub() Press(Forms.Sales_List.DGX, Keys.Enter))
        Pump()
        UI(Sub()
               Assert.Equal(noFak, Forms.Sales.txtNoFak.Text)
               Assert.Equal("Edit", Forms.Sales.Jenis_Sales)
               Assert.Equal(1, Forms.Sales.DGX.RowCount)
           End Sub)
        Later(Sub() Forms.Sales.BayarToolStripMenuItem.PerformClick())
        UI(Sub() Press(Forms.Payment.txtBayar, Keys.Enter))
        ' Going through Print on the reopened sale leaves JualDetail at one unit and stock at 9,
        ' so the line is not added a second time.
        Later(Sub() Forms.Payment.btnPrint.PerformClick())
        CloseCashBack()
        Assert.Equal(1D, CDec(Scalar("SELECT SUM(Qty) FROM JualDetail WHERE NoFak = @p0", noFak)))
        Assert.Equal(9D, Stock())
    End Sub

    <Fact>
    Public Sub RefusesMoreThanStockAndAShortCashPayment()
        UI(Sub()
               Forms.Sales.txtKodeBarang.Text = "B001"
               Press(Forms.Sales.txtKodeBarang, Keys.Enter)
               Forms.Sales.txtQty.Text = "11"
               Press(Forms.Sales.txtQty, Keys.Enter)
               ' 11 asked with 10 in stock cuts the quantity back to 10 and raises a message
               ' naming the stock.
               Assert.Equal("10", Forms.Sales.txtQty.Text)
           End Sub)
        Assert.Contains("Stock Tidak Mencukupi. Jumlah Stock Paracetamol Hanya 10", Messages)
        ' A 1-unit line costs 1,500, so paying 1,000 is 500 short, which keeps Simpan disabled.
        ' Batal then leaves the payment.
        Line("B001", "1")
        Later(Sub() Forms.Sales.BayarToolStripMenuItem.PerformClick())
        UI(Sub()
               Forms.Payment.txtBayar.Text = "1000"
               Press(Forms.Payment.txtBayar, Keys.Enter)
               Assert.False(Forms.Payment.btnSimpan.Enabled)
               Forms.Payment.btnBatal.PerformClick()
           End Sub)
        Assert.Contains("Pembayaran Kurang  500", Messages)
    End Sub

    ''' <summary>The second discount is held to MaxDisc like the first.</summary>
    <Fact>
    Public Sub CapsTheSecondDiscount()
        ' Settings.MaxDisc is set before the line is entered so the cap applies to it.
        Settings.MaxDisc = 10
        UI(Sub() Assert.True(Forms.Sales.rdoPercent.Checked))
        ' With percent chosen, 50 is asked for and cut to 10, and the stored SubDiscount of 150 is
        ' 10% of 1,500.
        Line("B001", "1", "50")
        UI(Sub()
               Assert.Equal("10", Forms.Sales.txtDisc2.Text)
               Press(Forms.Sales.txtDisc2, Keys.Enter)
           End Sub)
        Assert.Contains("Discount Maximum yang diizinkan adalah 10%", Messages)
        Assert.Equal(150D, CDec(Scalar("SELECT SUM(SubDiscount) FROM JualDetailTemp")))
    End Sub
End Class
