Imports Apotek

''' <summary>Receivables, payables, the chart of accounts, opening balances, journals and ledgers.</summary>
Public Class FinanceTests
    ''' <summary>
    ''' Every test starts with customer C01, supplier S01, and four unpaid invoices dated and due
    ''' today. Sales invoices F001 (50,000) and F002 (30,000) belong to C01, and purchase invoices
    ''' BF001 and BF002 for the same amounts belong to S01.
    ''' </summary>
    Public Sub New()
        Host.Fresh()
        Host.LogIn()
        Exec("INSERT INTO Customer (Kode,Nama,Alamat,Region,Telepon,SaldoAwal,Grosir,TipeHarga) VALUES ('C01','Budi','-','-','-',0,0,'Standard')")
        Exec("INSERT INTO Supplier (Kode,Nama,Alamat,Telepon,SaldoAwal) VALUES ('S01','PBF Maju','-','-',0)")
        ' Each pair holds an invoice number and its amount; the purchase invoice takes the same
        ' number with a B in front.
        For Each f In {({"F001", "50000"}), ({"F002", "30000"})}
            ' @p1 fills both TglFaktur and JTempo, and @p2 fills Total, Sisa and Sisa_Faktur, so
            ' each invoice starts fully owed.
            Exec("INSERT INTO JualHead (NoFaktur,TglFaktur,JTempo,Customer,Total,Discount,Bayar,Sisa,Jurnal_ID,SalesType,Lunas,Sisa_Faktur,Salesman,Jenis,Dokter) VALUES (@p0,@p1,@p1,'C01',@p2,0,0,@p2,'-','Faktur',0,@p2,'Andi','Umum','000')", f(0), Date.Today, CDec(f(1)))
            Exec("INSERT INTO BeliHead (NoFaktur,TglFaktur,JTempo,Supplier,Total,Discount,Bayar,Sisa,Jurnal_ID,Lunas,Sisa_Faktur,PPN,Disc_Akhir) VALUES (@p0,@p1,@p1,'S01',@p2,0,0,@p2,'-',0,@p2,'Tidak',0)", "B" & f(0), Date.Today, CDec(f(1)))
        Next
    End Sub

    ''' <summary>Double-clicks a row of a list form's grid, as a user picks an entry.</summary>
    Private Sub PickRow(f As Form, row As Integer)
        ' Controls.Find searches nested containers because of True, and the first control named
        ' DGX is taken.
        Dim g = CType(f.Controls.Find("DGX", True)(0), DataGridView)
        ' The current cell is set before the handler runs, as a real double-click would leave it.
        g.CurrentCell = g.Rows(row).Cells(0)
        ' The form's non-public DGX_CellDoubleClick handler is invoked by reflection with the grid
        ' as sender and a cell event for column 0 of that row.
        f.GetType.GetMethod("DGX_CellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {g, New DataGridViewCellEventArgs(0, row)})
    End Sub

    ''' <summary>Pays on S01's invoice at that row of the open invoices, through Hutang_Faktur.</summary>
    Private Sub PaySupplierInvoice(row As Integer, amount As String)
        ' A new payment is started from Hutang_List. S01 is chosen, and Cari opens Purchase_List,
        ' where the row is picked. The amount is then confirmed with Enter and saved.
        UI(Sub()
               Forms.Hutang_List.btnNew.PerformClick()
               With Forms.Hutang_Faktur
                   .txtKode_S.Text = "S01"
                   Press(.txtKode_S, Keys.Enter)
                   .btnCari.PerformClick()
                   PickRow(Forms.Purchase_List, row)
                   .txtNominal.Text = amount
                   Press(.txtNominal, Keys.Enter)
                   .btnSimpan.PerformClick()
               End With
           End Sub)
    End Sub

    ''' <summary>Buku_Besar of the account for today, as a user opens it: opening, debit, credit, closing.</summary>
    Private Function Ledger(account As String) As String
        ' The ledger form is opened anew for each call. The result joins four fields with single
        ' spaces, so tests compare it with strings such as "0 80,000 0 80,000".
        ClickRibbon("Laporan Akuntansi", "Buku Besar")
        ' r is set inside the call and returned after it.
        Dim r As String = Nothing
        UI(Sub()
               With Forms.Buku_Besar
                   .txtNokun.Text = account
                   Press(.txtNokun, Keys.Enter)
                   .btnRefresh.PerformClick()
                   r = String.Join(" ", .txtAwal.Text, .txtSumDebet.Text, .txtSumKredit.Text, .txtSaldo.Text)
               End With
           End Sub)
        Return r
    End Function

    <Fact>
    Public Sub InvoicePaymentsLowerTheInvoicesPostJournalsAndADeleteRestoresThem()
        ClickRibbon("Transaksi", "Penerimaan Piutang")
        ' The three payments are 20,000 on row 0, 30,000 on row 1, then 40,000 on row 0 again.
        ' F001 goes 50,000 → 30,000 → 0 and F002 goes 30,000 → 0, so 80,000 is received in all.
        For Each p In {({0, "20000"}), ({1, "30000"}), ({0, "40000"})}
            ' The pairs mix an Integer and a String, so each is typed as Object and converted back
            ' here.
            Dim row = CInt(p(0)), amount = CStr(p(1))
            UI(Sub()
                   Forms.Piutang_List.btnNew.PerformClick()
                   With Forms.Piutang_Faktur
                       .txtKode_C.Text = "C01"
                       Press(.txtKode_C, Keys.Enter)
                       .btnCari.PerformClick()
                       PickRow(Forms.Sales_List_Faktur, row)
                       .txtNominal.Text = amount
                       Press(.txtNominal, Keys.Enter)
                       .btnSimpan.PerformClick()
                   End With
               End Sub)
        Next
        ' Paid into the default cash account. The third payment (40,000 on the 30,000 left of F001)
        ' is cut to what is owed.
        Assert.Contains("Pembayaran Lebih Besar Dari Sisa Faktur.", Messages)
        ' After the three payments nothing is left owing on either invoice.
        Assert.Equal(0D, CDec(Scalar("SELECT SUM(Sisa_Faktur) FROM JualHead")))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM JualHead WHERE Lunas=1")))
        ' Cash has a debit of 80,000, 20,000 + 30,000 + 30,000, and closes at 80,000.
        Assert.Equal("0 80,000 0 80,000", Ledger("1111011001"))
        ' Account 1111021001 has the matching credit of 80,000 and closes at -80,000.
        Assert.Equal("0 0 80,000 -80,000", Ledger("1111021001"))
        UI(Sub() Assert.Equal(3, Forms.Piutang_List.DGX.RowCount))
        ' Deleting the 30,000 payment of F002 gives the invoice its balance back and drops its journal.
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               Dim g = Forms.Piutang_List.DGX
               ' Column 6 of the payment list holds the invoice number, which is how F002's
               ' payment is found.
               Dim r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(6).Value) = "F002")
               g.CurrentCell = r.Cells(0)
               ' The Delete key on the grid starts the delete; the Yes queued above answers its
               ' confirmation.
               Press(g, Keys.Delete)
               Assert.Equal(2, g.RowCount)
           End Sub)
        Assert.Equal(30000D, CDec(Scalar("SELECT Sisa_Faktur FROM JualHead WHERE NoFaktur='F002'")))
        Assert.Equal(False, CBool(Scalar("SELECT Lunas FROM JualHead WHERE NoFaktur='F002'")))
        ' Cash drops by the deleted 30,000: 80,000 − 30,000 = 50,000.
        Assert.Equal("0 50,000 0 50,000", Ledger("1111011001"))
        ' The 2 journals left belong to the two payments on F001.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Head")))
    End Sub

    <Fact>
    Public Sub PaymentsNotTiedToAnInvoiceLowerTheBalancesAndAnOverpaymentIsCut()
        ' The lists' right-click menus (Pembayaran Random) open the forms; receivables, then payables,
        ' both through the bank account.
        ClickRibbon("Transaksi", "Penerimaan Piutang")
        ' Both lists are opened first, since the loop uses the context menu of each list's grid.
        ClickRibbon("Transaksi", "Pembayaran Hutang")
        ' C01 and S01 each owe 80,000. Each is paid 30,000, then 60,000 on the 50,000 left;
        ' cutting the second payment to 50,000 brings both to 0.
        For Each p In {({"C01", "30000"}), ({"C01", "60000"}), ({"S01", "30000"}), ({"S01", "60000"})}
            Dim code = p(0), amount = p(1)
            ' Cancel is queued only for the 60,000 payments, the ones that raise the overpayment
            ' question.
            If amount = "60000" Then Answers.Enqueue(DialogResult.Cancel)
            UI(Sub()
                   Dim list As DataGridView = If(code = "C01", Forms.Piutang_List.DGX, Forms.Hutang_List.DGX)
                   list.ContextMenuStrip.Items(0).PerformClick()
                   ' Piutang is cast to Form so that both branches of If have the same type.
                   Dim f As Form = If(code = "C01", CType(Forms.Piutang, Form), Forms.Hutang)
                   ' Both forms are driven through the same control names, found by name with a
                   ' nested search.
                   Dim c = Function(name As String) f.Controls.Find(name, True)(0)
                   c("txtKode_S").Text = code
                   Press(c("txtKode_S"), Keys.Enter)
                   ' Both forms pay through account 1111011002.
                   CType(c("cboAkun"), ComboBox).SelectedValue = "1111011002"
                   c("txtBayar").Text = amount
                   Press(c("txtBayar"), Keys.Enter)
                   CType(c("btnSimpan"), Button).PerformClick()
               End Sub)
        Next
        ' The second payment of each (60,000 on the 50,000 left) is cut to the balance on Cancel.
        Assert.Contains("Pembayaran Lebih Besar Dari Piutang. Apakah Akan Dilanjutkan..??", Messages)
        Assert.Contains("Pembayaran Lebih Besar Dari Hutang. Apakah Akan Dilanjutkan..??", Messages)
        Assert.Equal(0D, CDec(Scalar("SELECT Saldo FROM Customer_Detail WHERE Kode='C01'")))
        Assert.Equal(0D, CDec(Scalar("SELECT Saldo FROM Supplier_Detail WHERE Kode='S01'")))
        ' The bank account takes 80,000 in from the customer and pays 80,000 to the supplier,
        ' closing at 0.
        Assert.Equal("0 80,000 80,000 0", Ledger("1111011002"))
        ' Account 2211011001 shows a debit of 80,000 and closes at -80,000.
        Assert.Equal("0 80,000 0 -80,000", Ledger("2211011001"))
        UI(Sub()
               ' Each list shows its two payments.
               Assert.Equal(2, Forms.Piutang_List.DGX.RowCount)
               Assert.Equal(2, Forms.Hutang_List.DGX.RowCount)
           End Sub)
    End Sub

    <Fact>
    Public Sub SupplierInvoicePaymentsLowerTheInvoicesAndADeleteRestoresThem()
        ClickRibbon("Transaksi", "Pembayaran Hutang")
        ' This is the same sequence as the sales side: 20,000 and 30,000, then 40,000 cut to the
        ' 30,000 left on BF001.
        For Each p In {({0, "20000"}), ({1, "30000"}), ({0, "40000"})}
            PaySupplierInvoice(CInt(p(0)), CStr(p(1)))
        Next
        Assert.Contains("Pembayaran Lebih Besar Dari Sisa Faktur.", Messages)
        Assert.Equal(0D, CDec(Scalar("SELECT SUM(Sisa_Faktur) FROM BeliHead")))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM BeliHead WHERE Lunas=1")))
        ' Cash is credited with 80,000 paid out, closing at -80,000.
        Assert.Equal("0 0 80,000 -80,000", Ledger("1111011001"))
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               Dim g = Forms.Hutang_List.DGX
               ' Column 6 holds the invoice number, which locates the payment on BF002.
               g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(6).Value) = "BF002").Cells(0)
               Press(g, Keys.Delete)
               Assert.Equal(2, g.RowCount)
           End Sub)
        Assert.Equal(30000D, CDec(Scalar("SELECT Sisa_Faktur FROM BeliHead WHERE NoFaktur='BF002'")))
        Assert.Equal(False, CBool(Scalar("SELECT Lunas FROM BeliHead WHERE NoFaktur='BF002'")))
        ' Deleting the 30,000 payment brings the credit back to 50,000.
        Assert.Equal("0 0 50,000 -50,000", Ledger("1111011001"))
        ' With Auto_Journal off a payment, of an invoice or not (Pembayaran Random), posts no journal lines.
        Settings.Auto_Journal = False
        ' The number of journal lines before the next payments is kept, to show that neither
        ' payment adds any.
        Dim lines = CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Detail"))
        ' Row 0 is now BF002, the one invoice with a balance left, as the check below shows:
        ' 30,000 − 10,000 = 20,000.
        PaySupplierInvoice(0, "10000")
        Assert.Equal(20000D, CDec(Scalar("SELECT Sisa_Faktur FROM BeliHead WHERE NoFaktur='BF002'")))
        Assert.Equal(lines, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Detail")))
        UI(Sub()
               ' The first item of the grid's context menu opens the payment form that is not tied
               ' to an invoice.
               Forms.Hutang_List.DGX.ContextMenuStrip.Items(0).PerformClick()
               With Forms.Hutang
                   .txtKode_S.Text = "S01"
                   Press(.txtKode_S, Keys.Enter)
                   .txtBayar.Text = "5000"
                   Press(.txtBayar, Keys.Enter)
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        ' S01 still owes 15,000: the 20,000 left on BF002 less the 5,000 just paid, while BF001
        ' owes nothing.
        Assert.Equal(15000D, CDec(Scalar("SELECT Saldo FROM Supplier_Detail WHERE Kode='S01'")))
        Assert.Equal(lines, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Detail")))
    End Sub

    ''' <summary>An expense edited from its list, then a new one entered in the same form: both are kept.</summary>
    <Fact>
    Public Sub OperatingExpenseEditedThenANewOneSaved()
        ' Biaya Operasional is open only with Auto_Journal off when the program starts.
        Host.Fresh()
        ' The constructor has already logged in, so the database is made fresh again and
        ' Auto_Journal is switched off before the new login.
        Settings.Auto_Journal = False
        Host.LogIn()
        ' NoTrx is today's date as yyyyMMdd followed by 1001.
        Exec("INSERT INTO By_OP (NoTrx,Tanggal,Jumlah,Keterangan) VALUES (@p0,@p1,5000,'Listrik')", Format(Date.Today, "yyyyMMdd") & "1001", Date.Today)
        UI(Sub()
               Forms.MDI_Parent.ByOpMenu.PerformClick()
               ' Picking row 0 opens By_Op on the stored Listrik expense.
               PickRow(Forms.By_OP_List, 0)
               With Forms.By_Op
                   ' The first pass edits Listrik to 6,000. The second types Air at 2,000 in the
                   ' same form, which must be saved as a new row and not over the first.
                   For Each e In {({"6000", "Listrik"}), ({"2000", "Air"})}
                       .txtJumlah.Text = e(0)
                       Press(.txtJumlah, Keys.Enter)
                       .txtKet.Text = e(1)
                       Press(.txtKet, Keys.Enter)
                       .btnSimpan.PerformClick()
                   Next
               End With
           End Sub)
        ' Two rows in By_Op mean the edit did not add a row and the new entry did not overwrite
        ' it.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM By_Op")))
        Assert.Equal(6000D, CDec(Scalar("SELECT Jumlah FROM By_Op WHERE Keterangan='Listrik'")))
        Assert.Equal(2000D, CDec(Scalar("SELECT Jumlah FROM By_Op WHERE Keterangan='Air'")))
    End Sub

    <Fact>
    Public Sub CategoryGroupAndHeaderAreAddedAndEditedInTheTreeAndATenthCategoryRefused()
        ClickRibbon("Tools", "Account List")
        Dim tv As TreeView = Nothing
        ' Each step: select a node, open its dialog (modal) with New or Edit, type the name, save.
        For Each s In {({"", "New", "Account_Category", "txtCategoryName", "Aktiva Tetap"}),
                       ({"5", "New", "Account_Group", "txtGroupName", "Peralatan"}),
                       ({"5/51", "New", "Account_Header", "txtHeaderName", "Komputer"}),
                       ({"5/51/551101", "Edit", "Account_Header", "txtHeaderName", "Komputer Kantor"})}
            ' st is the copy of the step that the calls below use.
            Dim st = s
            UI(Sub()
                   tv = Forms.Account.TreeView
                   Dim n = tv.Nodes(0)
                   ' The path is split on "/" and walked by node key from the root. An empty path
                   ' leaves the root itself selected, which is where a category is added.
                   For Each k In st(0).Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                       n = n.Nodes(k)
                   Next
                   tv.SelectedNode = n
               End Sub)
            ' Opening the modal dialog goes through UIBegin. The next call then finds that dialog
            ' through OpenForm by its name.
            UIBegin(Sub() If st(1) = "New" Then Forms.Account.btnNew.PerformClick() Else Forms.Account.btnEdit.PerformClick())
            UI(Sub()
                   Dim f = OpenForm(st(2))
                   f.Controls.Find(st(3), True)(0).Text = st(4)
                   CType(f.Controls.Find("btnSave", True)(0), Button).PerformClick()
               End Sub)
            ' Pump runs after each save, before the next node is selected.
            Pump()
        Next
        ' A header node is shown as its number, a space and its name, here after the edit.
        UI(Sub() Assert.Equal("551101 Komputer Kantor", tv.Nodes(0).Nodes("5").Nodes("51").Nodes("551101").Text))
        Assert.Equal("Aktiva Tetap", Scalar("SELECT CategoryName FROM Akun_Category WHERE ID=5"))
        Assert.Equal("Peralatan", Scalar("SELECT GroupName FROM Akun_Group WHERE CID=5 AND GID=51"))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Akun_Header WHERE GID=51 AND HID=551101")))
        ' Categories 6 to 9 are inserted so the level holds 9, as the count at the end confirms.
        For i = 6 To 9
            Exec("INSERT INTO Akun_Category (ID,CategoryName) VALUES (@p0,'X')", i)
        Next
        UI(Sub() tv.SelectedNode = tv.Nodes(0))
        UIBegin(Sub() Forms.Account.btnNew.PerformClick())
        ' A predicate is used because the refusal carries more text than the part checked.
        Assert.Contains(Messages, Function(m) m.Contains("Jumlah Maksimal Yang Bisa Ditambah Pada Level Ini Adalah 9."))
        Assert.Equal(9, CInt(Scalar("SELECT COUNT(*) FROM Akun_Category")))
    End Sub

    <Fact>
    Public Sub OpeningBalancesAreSavedShownInTheCashBookAndAnUnbalancedSetFlagged()
        ClickRibbon("Tools", "Set Saldo Awal")
        ' An aktiva account and a passiva account each get 250,000, first one and then the other.
        For Each p In {({"DGXAktiva", "1111011001"}), ({"DGXPassiva", "2221011001"})}
            Dim grid = p(0), code = p(1)
            UI(Sub()
                   Dim g = CType(Forms.Saldo_Awal.Controls.Find(grid, True)(0), DataGridView)
                   ' The account's row is found by the code in column 0.
                   Dim row = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = code).Index
                   g.CurrentCell = g.Rows(row).Cells(0)
                   ' The grid's CellMouseClick handler, named from the grid, is invoked by
                   ' reflection with a left click on that row, which opens Saldo_Update.
                   GetType(Saldo_Awal).GetMethod(grid & "_CellMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.Saldo_Awal, {g, New DataGridViewCellMouseEventArgs(0, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
                   Forms.Saldo_Update.txtAwal.Text = "250000"
                   Press(Forms.Saldo_Update.txtAwal, Keys.Enter)
                   Forms.Saldo_Update.btnSave.PerformClick()
               End Sub)
            ' With only the aktiva side set, the difference shown is 250,000; after the passiva
            ' side it is 0.
            If code = "1111011001" Then UI(Sub() Assert.Equal("250,000", Forms.Saldo_Awal.txtBalance.Text))
        Next
        UI(Sub() Assert.Equal("0", Forms.Saldo_Awal.txtBalance.Text))
        Assert.Equal(250000D, CDec(Scalar("SELECT Saldo_Awal FROM Akun_Daftar WHERE KodeAkun='2221011001'")))
        ' Kas Harian opens the ledger form, which should show the cash opening balance of 250,000.
        ClickRibbon("Laporan Akuntansi", "Kas Harian")
        UI(Sub() Assert.Equal("250,000", Forms.Buku_Besar.txtSaldo.Text))
        ' Setting the passiva back to 0 unbalances the set again, so after a refresh the close is
        ' refused and the form stays visible.
        Exec("UPDATE Akun_Daftar SET Saldo_Awal=0 WHERE KodeAkun='2221011001'")
        UI(Sub()
               Dim f = Forms.Saldo_Awal
               f.btnRefresh.PerformClick()
               f.Close()
               Assert.True(f.Visible)
           End Sub)
        Assert.Contains("Saldo Awal Belum Balance. Form Tidak Bisa Ditutup", Messages)
    End Sub

    <Fact>
    Public Sub LinkedAccountChosenIsSavedAndTakenUpByTheProgram()
        ' Account 1111021002 is added so it can be picked as a linked account.
        Exec("INSERT INTO Akun_Daftar VALUES (1, 11, 111102, '1111021002', 'Piutang Lain', 'Debet', 0, 0, 0, 1, 0, 0)")
        ClickRibbon("Tools", "Auto Journal")
        UI(Sub()
               Forms.Conected_Account.Button3.PerformClick()
               Dim g = Forms.Find_Account.DGX
               ' Column 3 of the search grid holds the account code, and Enter picks the current
               ' row.
               g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(3).Value) = "1111021002").Cells(0)
               Press(g, Keys.Enter)
               Assert.Equal("1111021002", Forms.Conected_Account.txtPiutang_ID.Text)
               Forms.Conected_Account.btnSave.PerformClick()
               ' The main form takes up the new account straight after saving.
               Assert.Equal("1111021002", Forms.MDI_Parent.Piutang)
           End Sub)
        Assert.Contains("Pengaturan Tersimpan", Messages)
        Assert.Equal("1111021002", Scalar("SELECT Piutang FROM Settings"))
        ' Saving one linked account leaves Hutang_PPN at 2211011002.
        Assert.Equal("2211011002", Scalar("SELECT Hutang_PPN FROM Settings"))
    End Sub

    <Fact>
    Public Sub JournalListTotalsAndSearchFindEntriesAndAnEmptyKeywordIsRefused()
        ' J1 debits cash with 1,000 and J2 credits cash with 400. Both have two lines, so the list
        ' shows 4 rows with 1,400 on each side.
        For Each j In {({"J1", "1111011001", "3311011001", "1000", "Jual tunai"}), ({"J2", "4411011003", "1111011001", "400", "Biaya retur"})}
            Exec("INSERT INTO Jurnal_Head (No_Trx,Tanggal,Jenis_Trx,Nominal) VALUES (@p0,@p1,'JUM',@p2)", j(0), Date.Today, CDec(j(3)))
            Exec("INSERT INTO Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit,Keterangan) VALUES (@p0,@p1,1,@p2,@p4,0,@p5)", j(0), Date.Today, j(1), j(2), CDec(j(3)), j(4))
            Exec("INSERT INTO Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit,Keterangan) VALUES (@p0,@p1,2,@p3,0,@p4,@p5)", j(0), Date.Today, j(1), j(2), CDec(j(3)), j(4))
        Next
        ClickRibbon("Laporan Akuntansi", "Jurnal Umum")
        UI(Sub()
               With Forms.Jurnal_Umum
                   .btnRefresh.PerformClick()
                   Assert.Equal(4, .DGX.RowCount)
                   Assert.Equal("1,400", .txtSumDebet.Text)
                   Assert.Equal("1,400", .txtSumKredit.Text)
               End With
           End Sub)
        ' Pencarian Transaksi opens the same Jurnal_Umum form, where the keyword is used.
        ClickRibbon("Tools", "Pencarian Transaksi")
        UI(Sub()
               With Forms.Jurnal_Umum
                   .txtKeyword.Text = "retur"
                   .btnRefresh.PerformClick()
                   ' The keyword retur matches only J2's two lines, through their Keterangan,
                   ' Biaya retur.
                   Assert.Equal(2, .DGX.RowCount)
                   .txtKeyword.Text = ""
                   .btnRefresh.PerformClick()
               End With
           End Sub)
        Assert.Contains("Masukkan Kata Kunci Pencarian", Messages)
        ' For cash, J1's debit of 1,000 less J2's credit of 400 leaves 600.
        Assert.Equal("0 1,000 400 600", Ledger("1111011001"))
    End Sub

    <Fact>
    Public Sub SavingsListTotalsDeletesADepositWithItsJournalAndRefusesAClosedOne()
        ' JenisUsaha is changed after the constructor's login, so the test logs in again.
        Settings.JenisUsaha = "KOPERASI"
        Host.LogIn()
        For Each d In {({"S1", "J1", "100000"}), ({"S2", "J2", "50000"})}
            Exec("INSERT INTO Anggota_Simpanan (NoTrx,TglTrx,Customer,SP,SW,SS,Jurnal_ID) VALUES (@p0,@p1,'C01',@p2,0,0,@p3)", d(0), Date.Today, CDec(d(2)), d(1))
            ' Only J2 is stored as posted, because d(1) = "J2" is True for it alone.
            Exec("INSERT INTO Jurnal_Head (No_Trx,Tanggal,Jenis_Trx,Nominal,Posted) VALUES (@p0,@p1,'Auto',@p2,@p3)", d(1), Date.Today, CDec(d(2)), d(1) = "J2")
            Exec("INSERT INTO Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit) VALUES (@p0,@p1,1,'1111011001',@p2,0)", d(1), Date.Today, CDec(d(2)))
        Next
        ClickRibbon("Transaksi", "Simpanan Anggota")
        ' One Yes is queued for the delete that goes through; the second delete is refused.
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               With Forms.Anggota_Simpanan_List
                   ' The list totals 100,000 + 50,000 = 150,000.
                   Assert.Equal("150,000", .txtSP.Text)
                   .DG.CurrentCell = .DG.Rows(0).Cells(0)
                   Press(.DG, Keys.Delete)
                   Assert.Equal(1, .DG.RowCount)
                   ' Row 0 was S1, so 50,000 is left from S2.
                   Assert.Equal("50,000", .txtSP.Text)
                   .DG.CurrentCell = .DG.Rows(0).Cells(0)
                   ' S2's journal J2 is posted, so this delete is refused.
                   Press(.DG, Keys.Delete)
               End With
           End Sub)
        Assert.Contains("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", Messages)
        Assert.Equal("S2", Scalar("SELECT NoTrx FROM Anggota_Simpanan"))
        Assert.Equal("J2", Scalar("SELECT No_Trx FROM Jurnal_Head"))
        ' Deleting S1 also removed its journal head and lines, and only J2 remains.
        Assert.Equal("J2", Scalar("SELECT No_Trx FROM Jurnal_Detail"))
        ' Cetak prints the savings of the list's period.
        Dim t = ""
        UI(Sub()
               Forms.Anggota_Simpanan_List.btnPrint.PerformClick()
               t = Forms.Reports.CR.ReportText
           End Sub)
        ' d1 is the first day of the current month, which the report must take as its start, with
        ' today as its end.
        Dim d1 = New Date(Date.Today.Year, Date.Today.Month, 1)
        Assert.Contains("rptAnggota_Simpanan.rpt", t)
        ' The dates are joined in as strings using the current culture's default date format, the
        ' same way the report text is expected to hold them.
        Assert.Contains("{Anggota_Simpanan.TglTrx} IN #" & d1 & "# TO #" & Date.Today & "#", t)
        Assert.Contains("Dari = " & d1, t)
    End Sub
End Class
