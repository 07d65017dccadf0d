Imports Apotek

''' <summary>The master data on the ribbon tab Master Data, and the look-ups they open.</summary>
Public Class MasterDataTests
    ''' <summary>
    ''' Locations runs Fresh and LogIn again, because it must change a setting between them.
    ''' </summary>
    Public Sub New()
        Host.Fresh()
        Host.LogIn()
    End Sub

    ''' <summary>
    ''' The grid is passed as a function so that the form's default instance is resolved and read on
    ''' the UI thread.
    ''' </summary>
    Private Function Rows(grid As Func(Of DataGridView)) As Integer
        Dim n As Integer
        UI(Sub() n = grid().RowCount)
        Return n
    End Function

    <Fact>
    Public Sub ItemTypes()
        ClickRibbon("Master Data", "Jenis Obat")
        UI(Sub()
               With Forms.Jenis
                   ' Enter on a code loads that type or readies a new one. The empty code is
                   ' stored as KodeJenis 0 with the name "Jenis ", as the later assert shows.
                   For Each k In {"5", "6", ""}
                       .txtKode.Text = k
                       Press(.txtKode, Keys.Enter)
                       .txtNama.Text = "Jenis " & k
                       .btnSave.PerformClick()
                   Next
                   ' Entering 5 again loads the saved type, so this save renames it instead of
                   ' adding another.
                   .txtKode.Text = "5"
                   Press(.txtKode, Keys.Enter)
                   .txtNama.Text = "Antibiotik"
                   .btnSave.PerformClick()
                   .txtKode.Text = "6"
                   Press(.txtKode, Keys.Enter)
                   .btnDelete.PerformClick()
                   ' Type returns ChrW(0) when a KeyPress handler marks the key handled, so the
                   ' code box must refuse letters.
                   Assert.Equal(ChrW(0), Type(.txtKode, "a"c))
                   .txtKode.Text = "1000"
                   Press(.txtKode, Keys.Enter)
                   ' Deleting 1000 is refused with the standard-code message, and the row stays.
                   .btnDelete.PerformClick()
               End With
           End Sub)
        Assert.Equal("Antibiotik", Scalar("SELECT NamaJenis FROM Jenis WHERE KodeJenis = 5"))
        Assert.Equal("Jenis ", Scalar("SELECT NamaJenis FROM Jenis WHERE KodeJenis = 0"))
        ' No message box may begin with "Program".
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Program"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Jenis WHERE KodeJenis = 6")))
        Assert.StartsWith("Ini adalah Kode Standard untuk jasa.", Messages.Last)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Jenis WHERE KodeJenis = 1000")))
    End Sub

    <Fact>
    Public Sub Doctors()
        ClickRibbon("Master Data", "Dokter")
        UI(Sub() Forms.Dokter_List.btnNew.PerformClick())
        UI(Sub()
               With Forms.Dokter
                   For Each n In {"dr. Budi", "dr. Sari"}
                       .btnNew.PerformClick()
                       .txtNama.Text = n : .txtAlamat.Text = "Jl. Mawar" : .txtTelp.Text = "0211"
                       .btnSimpan.PerformClick()
                   Next
                   ' A save on a blank form must be refused with "Data Belum Lengkap" and add no
                   ' row.
                   .btnNew.PerformClick()
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Assert.Equal("Data Belum Lengkap", Messages.Last)
        Assert.Equal(2, Rows(Function() Forms.Dokter_List.DGX))
        ' A lowercase filter still matches exactly one of the two doctors.
        UI(Sub() Forms.Dokter_List.txtCariNama.Text = "budi")
        Assert.Equal(1, Rows(Function() Forms.Dokter_List.DGX))
        ' A sale that names doctor 00000001 (the first code given out) is what blocks that
        ' doctor's deletion below.
        Exec("INSERT INTO JualHead (NoFaktur, Dokter) VALUES ('J1', '00000001')")
        ' Answers are taken in the order the boxes appear: OK for the box after the save, Yes for
        ' the delete confirmation. The refusal that follows gets the default OK.
        Answers.Enqueue(DialogResult.OK) : Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               ' Edit opens the row still current in the filtered list, which is 00000001, as the
               ' phone assert shows.
               Forms.Dokter_List.EditDataToolStripMenuItem1.PerformClick()
               With Forms.Dokter
                   .txtTelp.Text = "0999"
                   .btnSimpan.PerformClick()
                   .txtKode.Text = "00000001"
                   Press(.txtKode, Keys.Enter)
                   .btnHapus.PerformClick()
               End With
           End Sub)
        Assert.StartsWith("Data Tidak dapat dihapus.", Messages.Last)
        Assert.Equal("0999", Scalar("SELECT Telepon FROM Dokter WHERE Kode = '00000001'"))
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               Forms.Dokter.txtKode.Text = "00000002"
               Press(Forms.Dokter.txtKode, Keys.Enter)
               ' Doctor 00000002 has no sale, so the confirmed delete goes through.
               Forms.Dokter.btnHapus.PerformClick()
           End Sub)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Dokter WHERE Kode = '00000002'")))
    End Sub

    ''' <summary>
    ''' New is clicked for each customer so the fields are cleared and a new code is given before
    ''' saving.
    ''' </summary>
    Private Sub AddCustomer(nama As String, saldo As String)
        UI(Sub()
               With Forms.Customer
                   .btnNew.PerformClick()
                   .txtNama.Text = nama : .txtAlamat.Text = "Jl. Melati" : .txtRegion.Text = "Jakarta"
                   .txtTelp.Text = "0212" : .txtSaldo_A.Text = saldo
                   .btnSimpan.PerformClick()
               End With
           End Sub)
    End Sub

    <Fact>
    Public Sub Customers()
        ClickRibbon("Master Data", "Customers/Member")
        UI(Sub() Forms.Customer_List.btnNew.PerformClick())
        AddCustomer("Toko Asri", "1000")
        AddCustomer("Apotek Baru", "500")
        AddCustomer("", "0")
        Assert.Equal("Data Belum Lengkap", Messages.Last)
        ' The opening balance box must refuse letters.
        UI(Sub() Assert.Equal(ChrW(0), Type(Forms.Customer.txtSaldo_A, "x"c)))
        Exec("INSERT INTO JualHead (NoFaktur, TglFaktur, Customer, Total, Bayar, Sisa, SalesType) VALUES ('J1', @p0, '00000001', 300, 100, 200, 'POS')", Date.Today)
        Exec("INSERT INTO Piutang (NoFaktur, TglFaktur, Customer, Bayar) VALUES ('P1', @p0, '00000001', 50)", Date.Today)
        UI(Sub() Forms.Customer_List.btnRefresh.PerformClick())
        ' 1,650 agrees with the opening balances 1000 and 500, plus the 200 left unpaid on J1,
        ' less the 50 paid on P1. The thousands separator comes from the current culture.
        Assert.Equal("1,650", UIText(Function() Forms.Customer_List.txtSaldo))
        UI(Sub()
               ' The filter leaves only customer 00000001 current, so each list opened from the
               ' menu shows its one row.
               Forms.Customer_List.txtCariNama.Text = "asri"
               Press(Forms.Customer_List.txtCariNama, Keys.Enter)
               Forms.Customer_List.TampilkanPembayaranPiutangToolStripMenuItem1.PerformClick()
           End Sub)
        Assert.Equal(1, Rows(Function() Forms.Piutang_List.DGX))
        UI(Sub() Forms.Customer_List.TampilkanPenjualanToolStripMenuItem1.PerformClick())
        Assert.Equal(1, Rows(Function() Forms.Sales_List.DGX))
        ' OK answers the box after the save and Yes the delete confirmation; the sale inserted
        ' above then makes the delete refused.
        Answers.Enqueue(DialogResult.OK) : Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               With Forms.Customer
                   .txtKode.Text = "00000001"
                   Press(.txtKode, Keys.Enter)
                   .txtRegion.Text = "Bogor"
                   .btnSimpan.PerformClick()
                   .txtKode.Text = "00000001"
                   Press(.txtKode, Keys.Enter)
                   .btnHapus.PerformClick()
               End With
           End Sub)
        Assert.StartsWith("Data Tidak dapat dihapus.", Messages.Last)
        Assert.Equal("Bogor", Scalar("SELECT Region FROM Customer WHERE Kode = '00000001'"))
        ' Customer 00000002 has no sale or payment, so its delete succeeds.
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               Forms.Customer.txtKode.Text = "00000002"
               Press(Forms.Customer.txtKode, Keys.Enter)
               Forms.Customer.btnHapus.PerformClick()
           End Sub)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Customer WHERE Kode = '00000002'")))
    End Sub

    <Fact>
    Public Sub SpecialPrices()
        Exec("INSERT INTO Barang (Kode, Nama, Harga) VALUES ('B1', 'Paracetamol', 1200)")
        Exec("INSERT INTO Barang (Kode, Nama, Harga) VALUES ('B2', 'Amoxicillin', 3000)")
        ClickRibbon("Master Data", "Customers/Member")
        UI(Sub() Forms.Customer_List.btnNew.PerformClick())
        AddCustomer("Toko Asri", "0")
        UI(Sub()
               Forms.Customer_List.AddEditSpecialPriceToolStripMenuItem.PerformClick()
               ' Add All gives this customer a special price for each of the two items.
               Forms.CSP.btnAddAll.PerformClick()
           End Sub)
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM CSP WHERE Customer = '00000001'")))
        Assert.Equal(2, Rows(Function() Forms.CSP.DGX))
        UI(Sub()
               With Forms.CSP.DGX
                   ' Row 1 holds B1, as the price asserts show. Setting Value raises no
                   ' end-of-edit event, so OnCellEndEdit is raised by hand to store the change.
                   .CurrentCell = .Item(4, 1)
                   .Item(4, 1).Value = 1000
                   Raise(Forms.CSP.DGX, "OnCellEndEdit", New DataGridViewCellEventArgs(4, 1))
               End With
           End Sub)
        Assert.Equal(1000D, CDec(Scalar("SELECT Harga FROM CSP WHERE KodeBrg = 'B1'")))
        Assert.Equal(3000D, CDec(Scalar("SELECT Harga FROM CSP WHERE KodeBrg = 'B2'")))
        UI(Sub()
               ' Closing disposes the default instance, so Show works on a fresh CSP form.
               Forms.CSP.Close()
               Forms.CSP.Show()
               ' Code X9 matches no customer, so a message must be shown.
               Forms.CSP.txtKode.Text = "X9"
               Press(Forms.CSP.txtKode, Keys.Enter)
           End Sub)
        Assert.Equal("Customer Tidak Ditemukan.", Messages.Last)
        Answers.Enqueue(DialogResult.Yes)
        ' Deleting the customer must also remove its special prices, leaving CSP empty.
        UI(Sub()
               Forms.Customer.txtKode.Text = "00000001"
               Press(Forms.Customer.txtKode, Keys.Enter)
               Forms.Customer.btnHapus.PerformClick()
           End Sub)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM CSP")))
    End Sub

    <Fact>
    Public Sub Suppliers()
        ClickRibbon("Master Data", "Suppliers/Consignor")
        UI(Sub() Forms.Supplier_List.btnNew.PerformClick())
        For Each n In {"PT Kimia", "PT Farma"}
            UI(Sub()
                   With Forms.Supplier
                       .btnNew.PerformClick()
                       .txtNama.Text = n : .txtAlamat.Text = "Jl. Raya" : .txtTelp.Text = "0213" : .txtSaldo_A.Text = "700"
                       .btnSimpan.PerformClick()
                   End With
               End Sub)
        Next
        ' 1,700 agrees with the two opening balances of 700, plus the 400 unpaid on B1, less the
        ' 100 paid on H1.
        Exec("INSERT INTO BeliHead (NoFaktur, TglFaktur, Supplier, Total, Bayar, Sisa) VALUES ('B1', @p0, '00000001', 400, 0, 400)", Date.Today)
        Exec("INSERT INTO Hutang (NoFaktur, TglFaktur, Supplier, Bayar) VALUES ('H1', @p0, '00000001', 100)", Date.Today)
        UI(Sub() Forms.Supplier_List.btnPreview.PerformClick())
        Assert.Equal("1,700", UIText(Function() Forms.Supplier_List.txtSaldo))
        UI(Sub()
               ' Code filter "1" matches 00000001 but not 00000002, so one supplier row remains.
               Forms.Supplier_List.txtCariKode.Text = "1"
               Forms.Supplier_List.TampilkanPenjualanToolStripMenuItem1.PerformClick()
           End Sub)
        Assert.Equal(1, Rows(Function() Forms.Supplier_List.DGX))
        Assert.Equal(1, Rows(Function() Forms.Purchase_List.DGX))
        UI(Sub() Forms.Supplier_List.TampilkanPembayaranPiutangToolStripMenuItem1.PerformClick())
        Assert.Equal(1, Rows(Function() Forms.Hutang_List.DGX))
        Answers.Enqueue(DialogResult.OK) : Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               With Forms.Supplier
                   .txtKode.Text = "00000001"
                   Press(.txtKode, Keys.Enter)
                   ' With the phone cleared the save is refused with "Data Belum Lengkap". The
                   ' following delete is refused because of the purchase inserted above.
                   .txtTelp.Text = ""
                   .btnSimpan.PerformClick()
                   .txtKode.Text = "00000001"
                   Press(.txtKode, Keys.Enter)
                   .btnHapus.PerformClick()
               End With
           End Sub)
        Assert.StartsWith("Data Tidak dapat dihapus.", Messages.Last)
        Assert.Contains("Data Belum Lengkap", Messages)
        ' Supplier 00000002 is saved with a phone and then deleted after the Yes.
        Answers.Enqueue(DialogResult.OK) : Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               With Forms.Supplier
                   .txtKode.Text = "00000002"
                   Press(.txtKode, Keys.Enter)
                   .txtTelp.Text = "0777"
                   .btnSimpan.PerformClick()
                   .txtKode.Text = "00000002"
                   Press(.txtKode, Keys.Enter)
                   .btnHapus.PerformClick()
               End With
           End Sub)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Supplier WHERE Kode = '00000002'")))
    End Sub

    <Fact>
    Public Sub Salesmen()
        ClickRibbon("Master Data", "Salesman")
        UI(Sub()
               With Forms.Salesman
                   ' The repeated third name must be refused with "Nama Salesman Sama".
                   For Each n In {"Andi", "Budi", "Andi"}
                       .txtSalesman.Text = n : .txtTarget.Text = "1000"
                       .btnSave.PerformClick()
                   Next
                   .DG.CurrentCell = .DG.Item(0, 0)
                   ' The double-click loads the current row into the fields; btnUpdate then
                   ' changes that row and HapusBtn deletes it.
                   Raise(.DG, "OnDoubleClick", EventArgs.Empty)
                   .txtSalesman.Text = "Andika" : .txtTarget.Text = "2000"
                   .btnUpdate.PerformClick()
                   .DG.CurrentCell = .DG.Item(0, 1)
                   Raise(.DG, "OnDoubleClick", EventArgs.Empty)
                   .HapusBtn.PerformClick()
               End With
           End Sub)
        ' The duplicate refusal is still the last message, so the update and the delete showed no
        ' box.
        Assert.Equal("Nama Salesman Sama", Messages.Last)
        Assert.Equal(2000D, CDec(Scalar("SELECT Target FROM Salesman WHERE Salesman = 'Andika'")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Salesman")))
    End Sub

    <Fact>
    Public Sub Locations()
        ' Fresh resets the settings to defaults, so MultiLocation is set after it and before
        ' logging in again.
        Host.Fresh()
        Settings.MultiLocation = True
        Host.LogIn()
        ClickRibbon("Master Data", "Lokasi/Gudang")
        For Each k In {"Toko", "Rak"}
            ' Each save asks a question, answered Yes.
            Answers.Enqueue(DialogResult.Yes)
            UI(Sub()
                   With Forms.Lokasi
                       .txtKode.Text = k
                       Press(.txtKode, Keys.Enter)
                       .txtNama.Text = "Lokasi " & k
                       .btnSave.PerformClick()
                   End With
               End Sub)
        Next
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               With Forms.Lokasi
                   ' The grid shows one location from the fresh database and the two added ones,
                   ' with Rak at index 2, as the asserts show.
                   .DGX.CurrentCell = .DGX.Item(0, 2)
                   Raise(.DGX, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 2))
                   .txtNama.Text = "Rak Depan"
                   .btnSave.PerformClick()
               End With
           End Sub)
        Assert.Equal("Rak Depan", Scalar("SELECT Nama FROM Lokasi WHERE Kode = 'Rak'"))
        Assert.Equal(3, CInt(Scalar("SELECT COUNT(*) FROM Lokasi")))
        Assert.Equal(3, Rows(Function() Forms.Lokasi.DGX))
    End Sub

    <Fact>
    Public Sub LookUpsFilterByCodeOrNameAndHandBackThePick()
        ' These inserts list no columns, so they follow the tables' column order.
        Exec("INSERT INTO Customer VALUES ('C1', 'Toko Asri', '-', '-', '-', 0, 0, 'Standard')")
        Exec("INSERT INTO Customer VALUES ('C2', 'Apotek Baru', '-', '-', '-', 0, 0, 'Standard')")
        Exec("INSERT INTO Supplier VALUES ('S1', 'PT Kimia', '-', '-', 0)")
        Exec("INSERT INTO Supplier VALUES ('S2', 'PT Farma', '-', '-', 0)")
        Exec("INSERT INTO Dokter VALUES ('D1', 'dr. Budi', '-', '-')")
        ClickRibbon("Master Data", "Customers/Member")
        UI(Sub()
               Forms.Customer_List.btnNew.PerformClick()
               Forms.Customer.btnSearch.PerformClick()
               ' Code filter "2" leaves only C2.
               Forms.Find_Customer.txtCariKode.Text = "2"
           End Sub)
        Assert.Equal(1, Rows(Function() Forms.Find_Customer.DGX))
        UI(Sub()
               Forms.Find_Customer.txtCariNama.Text = "asri"
               ' Enter on the grid hands the current row back to the Customer form, which fills
               ' its fields from it.
               Press(Forms.Find_Customer.DGX, Keys.Enter)
           End Sub)
        Assert.Equal("Toko Asri", UIText(Function() Forms.Customer.txtNama))
        ClickRibbon("Master Data", "Suppliers/Consignor")
        UI(Sub()
               Forms.Supplier_List.btnNew.PerformClick()
               Forms.Supplier.btnSearch.PerformClick()
               Forms.Find_Supplier.txtCariKode.Text = "2"
               Press(Forms.Find_Supplier.DGX, Keys.Enter)
           End Sub)
        Assert.Equal("PT Farma", UIText(Function() Forms.Supplier.txtNama))
        ClickRibbon("Master Data", "Dokter")
        UI(Sub()
               Forms.Dokter_List.btnNew.PerformClick()
               Forms.Dokter.btnSearch.PerformClick()
               Forms.Find_Dokter.txtCariNama.Text = "budi"
               Press(Forms.Find_Dokter.DG, Keys.Enter)
           End Sub)
        Assert.Equal("dr. Budi", UIText(Function() Forms.Dokter.txtNama))
    End Sub

    <Fact>
    Public Sub LookUpsOfItemsAccountsAndUsers()
        Exec("INSERT INTO Barang (Kode, Nama, Jenis, Satuan, HPP, Harga, Harga_G, Harga_GS, Status) VALUES ('B1', 'Paracetamol', 1, 'Strip', 900, 1200, 1100, 1050, 1)")
        Exec("INSERT INTO Barang (Kode, Nama, Jenis, Satuan, HPP, Harga, Harga_G, Harga_GS, Status) VALUES ('B2', 'Amoxicillin', 1, 'Strip', 2500, 3000, 2900, 2800, 1)")
        ClickRibbon("Master Data", "Obat")
        UI(Sub()
               Forms.Barang.btnCari.PerformClick()
               ' Typing code B2 in the name box leaves one row.
               Forms.Find_Barang.txtCariNama.Text = "B2"
           End Sub)
        Assert.Equal(1, Rows(Function() Forms.Find_Barang.DGX))
        UI(Sub()
               Forms.Find_Barang.txtCariNama.Text = "parac"
               Press(Forms.Find_Barang.DGX, Keys.Enter)
           End Sub)
        Assert.Equal("B1", UIText(Function() Forms.Barang.txtKodeBrg))
        Assert.Equal("Paracetamol", UIText(Function() Forms.Barang.txtNama))
        UI(Sub()
               ' Button1 on the connected-account form opens Find_Account; "bank" finds
               ' 1111011002, which Enter hands back.
               Forms.MDI_Parent.AutoJurnalMnu.PerformClick()
               Forms.Conected_Account.Button1.PerformClick()
               Forms.Find_Account.txtCari.Text = "bank"
               Press(Forms.Find_Account.DGX, Keys.Enter)
           End Sub)
        Assert.Equal("1111011002", UIText(Function() Forms.Conected_Account.txtKas_ID))
        UI(Sub()
               Forms.MDI_Parent.PenjualanPerUserToolStripMenuItem.PerformClick()
               Forms.Sales_User.btnCari.PerformClick()
               ' The user look-up filters by code 01 and hands the pick to Sales_User.
               Forms.Find_User.txtCariKode.Text = "01"
               Press(Forms.Find_User.DGX, Keys.Enter)
           End Sub)
        Assert.Equal("01", UIText(Function() Forms.Sales_User.txtKodeUser))
    End Sub

    <Fact>
    Public Sub LookUpOfSalesOrders()
        Exec("INSERT INTO Barang (Kode, Nama, Jenis, Satuan, HPP, Harga, Status) VALUES ('B1', 'Paracetamol', 1, 'Strip', 400, 500, 1)")
        Exec("INSERT INTO Customer VALUES ('C1', 'Toko Asri', '-', '-', '-', 0, 0, 'Standard')")
        For Each n In {"SO1", "SO2"}
            ' Each order has one detail line and its own journal entry JSO1 or JSO2, which the
            ' delete below must remove as well.
            Exec("INSERT INTO JualHeadOrder (NoFaktur, TglOrder, Customer, Total, Discount, Bayar, Sisa, Jurnal_ID, SalesType, Terkirim) VALUES (@p0, @p1, 'C1', 500, 0, 0, 500, @p2, 'Faktur', 0)", n, Date.Today, "J" & n)
            Exec("INSERT INTO JualDetailOrder VALUES (@p0, 1, @p1, 1, 'B1', 400, 500, 0, 1, 400, 500, 0, '01', 'Gudang')", n, Date.Today)
            Exec("INSERT INTO Jurnal_Head (No_Trx, Tanggal, Jenis_Trx, Nominal) VALUES (@p0, @p1, 'Penjualan', 500)", "J" & n, Date.Today)
            Exec("INSERT INTO Jurnal_Detail (No_Trx, Tanggal, Idx, KodeAkun, NamaAkun, Debet, Kredit, Keterangan) VALUES (@p0, @p1, 1, '1111021001', 'Piutang', 500, 0, '-')", "J" & n, Date.Today)
        Next
        ' The button text holds a line break and the F2 hint, and ClickRibbon matches the whole
        ' text.
        ClickRibbon("Transaksi", "Faktur" & vbCrLf & "F2")
        UI(Sub()
               Forms.Sales_List_Faktur.btnNew.PerformClick()
               Forms.Sales_Faktur.btnCariOrder.PerformClick()
               Forms.Find_Sales_Order.txtCari.Text = "asri"
           End Sub)
        Assert.Equal(2, Rows(Function() Forms.Find_Sales_Order.DGX))
        Answers.Enqueue(DialogResult.Yes)
        ' Delete on the current row, SO1, with Yes removes the order and both the head and the
        ' lines of its journal.
        UI(Sub() Press(Forms.Find_Sales_Order.DGX, Keys.Delete))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Head WHERE No_Trx = 'JSO1'")))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Detail WHERE No_Trx = 'JSO1'")))
        Assert.Equal(1, Rows(Function() Forms.Find_Sales_Order.DGX))
        UI(Sub()
               ' The search column is switched to NoFaktur, so SO2 is matched by number.
               Forms.Find_Sales_Order.cboCari.Text = "NoFaktur"
               Forms.Find_Sales_Order.txtCari.Text = "SO2"
           End Sub)
        Assert.Equal(1, Rows(Function() Forms.Find_Sales_Order.DGX))
        ' Enter hands SO2 back, and Sales_Faktur takes its number and customer code.
        UI(Sub() Press(Forms.Find_Sales_Order.DGX, Keys.Enter))
        Assert.Equal("SO2", UIText(Function() Forms.Sales_Faktur.txtNoFak))
        Assert.Equal("C1", UIText(Function() Forms.Sales_Faktur.txtKode_C))
    End Sub

    ''' <summary>Raises a control's event as the user's mouse does (double-click, end of a cell edit).</summary>
    Private Sub Raise(c As Control, method As String, e As EventArgs)
        ' The protected On method is found on the control's runtime type. Passing the argument
        ' type picks the overload taking that EventArgs, and calling it raises the event to every
        ' handler.
        c.GetType.GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' The control is resolved and its Text read on the UI thread.
    ''' </summary>
    Private Function UIText(c As Func(Of Control)) As String
        Dim s As String = Nothing
        UI(Sub() s = c().Text)
        Return s
    End Function
End Class
