Imports Apotek

''' <summary>Journal entries (ribbon Transaksi Akuntansi) and the chart of accounts.</summary>
Public Class JournalTests
    ''' <summary>
    ''' Fresh has to run before LogIn: it restores the default settings and points DBName at a new
    ''' database, and LogIn then starts the program against that database as the default admin.
    ''' </summary>
    Public Sub New()
        Host.Fresh()
        Host.LogIn()
    End Sub

    ''' <summary>
    ''' Adds one line to any journal form. It sets the side and the account code, then calls
    ''' CEK_Akun on that code before the amount is filled in and the line is added. It touches
    ''' controls, so every caller runs it inside UI.
    ''' </summary>
    Private Sub AddLine(f As Transaksi_Jurnal_Common, side As String, account As String, amount As String)
        f.cmbPosisi.Text = side
        f.txtNokun.Text = account
        f.CEK_Akun()
        f.txtJumlah.Text = amount
        f.btnTambah.PerformClick()
    End Sub

    <Fact>
    Public Sub CashReceiptIsSavedListedAndEdited()
        ' The ribbon opens List_Transaksi; new entries are made from its New button, not from the
        ' ribbon.
        ClickRibbon("Transaksi Akuntansi", "Kas/Bank Masuk")
        ' A double-click on the header of the empty list opens nothing.
        UI(Sub() GetType(List_Transaksi).GetMethod("DGX_CellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.List_Transaksi, {Forms.List_Transaksi.DGX, New DataGridViewCellEventArgs(0, -1)}))
        UI(Sub() Forms.List_Transaksi.btnNew.PerformClick())
        Dim no As String = Nothing
        UI(Sub()
               ' The cash-receipt form opens with its debit account already set to 1111011001, so
               ' the first line only needs an amount. The credit line of 150000 then balances the
               ' entry before it is saved.
               With Forms.Transaksi_Kas_Masuk
                   no = .txtNo.Text
                   Assert.Equal("1111011001", .txtNokun.Text)
                   .txtJumlah.Text = "150000"
                   .btnTambah.PerformClick()
                   AddLine(Forms.Transaksi_Kas_Masuk, "Kredit", "3311011002", "150000")
                   .btnSimpan.PerformClick()
               End With
               ' Saving refreshes the list behind the form, so the new entry shows there as its
               ' only row.
               Assert.Equal(1, Forms.List_Transaksi.DGX.Rows.Count)
           End Sub)
        Assert.Equal("BKM", Scalar("SELECT Jenis_Trx FROM Jurnal_Head WHERE No_Trx=@p0", no))
        Assert.Equal(150000D, CDec(Scalar("SELECT Debet FROM Jurnal_Detail WHERE No_Trx=@p0 AND KodeAkun='1111011001'", no)))
        ' The double-click opens the saved entry with ShowDialog, which would block a synchronous
        ' UI call. UIBegin returns once a modal form is visible, so the next UI call can drive it.
        UIBegin(Sub()
                    Dim g = Forms.List_Transaksi.DGX
                    g.CurrentCell = g.Rows(0).Cells(0)
                    GetType(List_Transaksi).GetMethod("DGX_CellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.List_Transaksi, {g, New DataGridViewCellEventArgs(0, 0)})
                End Sub)
        UI(Sub()
               With Forms.Transaksi_Kas_Masuk
                   ' The reopened entry shows the two lines saved above.
                   Assert.Equal(2, .DGX.Rows.Count)
                   AddLine(Forms.Transaksi_Kas_Masuk, "Debet", "1111011001", "5000")
                   ' A balanced pair of 5000 is added. Total debit goes from 150000 to 155000 and
                   ' Jurnal_Head still holds one row, so saving an opened entry updates it under
                   ' the same number instead of making a new one.
                   AddLine(Forms.Transaksi_Kas_Masuk, "Kredit", "3311011001", "5000")
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Assert.Equal(155000D, CDec(Scalar("SELECT SUM(Debet) FROM Jurnal_Detail WHERE No_Trx=@p0", no)))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Head")))
    End Sub

    <Fact>
    Public Sub ListsFindTheirEntriesUnderADayFirstCulture()
        ' In 5 November 2026 the day and the month differ. If the date were read the other way
        ' round it would become 11 May, and neither list would find the rows inserted on that day.
        Dim d = New Date(2026, 11, 5)
        Exec("INSERT INTO Jurnal_Head (No_Trx,Tanggal,Jenis_Trx,Nominal,Posted) VALUES ('T1',@p0,'BKM',1000,0)", d)
        Exec("INSERT INTO ReturJualHead (NoTrx,Tanggal,Kode_Customer,Nominal,Metode,Jurnal_ID,Jual_ID) VALUES ('R1',@p0,'000',1000,'Tunai','-','-')", d)
        ClickRibbon("Transaksi Akuntansi", "Kas/Bank Masuk")
        ClickRibbon("Transaksi", "Retur Penjualan")
        UI(Sub()
               Dim culture = Threading.Thread.CurrentThread.CurrentCulture
               ' id-ID writes dates day first. The culture is put back in Finally, because the UI
               ' thread is shared by every later test.
               Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("id-ID")
               Try
                   For Each f As Form In {Forms.List_Transaksi, Forms.Sales_Return_List}
                       For Each p In {"dtDari", "dtSampai"}
                           ' Both pickers get the same day, so the range is a single day and must
                           ' still include the inserted rows.
                           CType(f.Controls.Find(p, True)(0), DateTimePicker).Value = d
                       Next
                       CType(f.Controls.Find("btnRefresh", True)(0), Button).PerformClick()
                       Assert.Equal(1, CType(f.Controls.Find("DGX", True)(0), DataGridView).RowCount)
                   Next
               Finally
                   Threading.Thread.CurrentThread.CurrentCulture = culture
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub JournalEntryIsDeletedWithItsLinesAndAPostedOneRefused()
        ' T1 is inserted unposted and T2 posted, each with one detail line of 1000.
        For Each d In {({"T1", False}), ({"T2", True})}
            Exec("INSERT INTO Jurnal_Head (No_Trx,Tanggal,Jenis_Trx,Nominal,Posted) VALUES (@p0,@p1,'BKM',1000,@p2)", d(0), Date.Today, d(1))
            Exec("INSERT INTO Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit) VALUES (@p0,@p1,1,'1111011001',1000,0)", d(0), Date.Today)
        Next
        ClickRibbon("Transaksi Akuntansi", "Kas/Bank Masuk")
        ' The single Yes answers the confirmation for deleting T1. The refusal for T2 needs no
        ' queued answer, since an empty queue answers OK.
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               With Forms.List_Transaksi
                   .DGX.CurrentCell = .DGX.Rows(0).Cells(0)
                   Press(.DGX, Keys.Delete)
                   ' After T1 is deleted only T2 remains, so row 0 then holds T2 for the second
                   ' Delete.
                   Assert.Equal(1, .DGX.RowCount)
                   .DGX.CurrentCell = .DGX.Rows(0).Cells(0)
                   Press(.DGX, Keys.Delete)
               End With
           End Sub)
        Assert.Equal("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", Messages.Last)
        ' Only T2 is left in both tables. Deleting T1 therefore also removed its detail line, and
        ' the refused T2 kept both of its rows.
        Assert.Equal("T2", Scalar("SELECT No_Trx FROM Jurnal_Head"))
        Assert.Equal("T2", Scalar("SELECT No_Trx FROM Jurnal_Detail"))
    End Sub

    <Fact>
    Public Sub EachJournalTypeIsSavedAndAnUnbalancedOneRefused()
        ClickRibbon("Transaksi Akuntansi", "Kas/Bank Masuk")
        ' Each entry gives the list type, the debit account and the credit account. List_Type is
        ' set before btnNew because it decides which journal form New opens.
        For Each entry In {({"BKK", "4411011003", "1111011001"}), ({"MUT", "1111011002", "1111011001"}), ({"NON", "1111031001", "2211011001"}), ({"JUM", "1111011001", "2221011001"})}
            Dim e = entry
            UI(Sub()
                   Public_Var.List_Type = e(0)
                   Forms.List_Transaksi.btnNew.PerformClick()
                   ' The form is found by its base type because the opened form differs per type.
                   ' Taking the first visible one depends on the previous form being closed at the
                   ' end of each pass.
                   Dim f = Application.OpenForms.OfType(Of Transaksi_Jurnal_Common).First(Function(x) x.Visible)
                   AddLine(f, "Debet", e(1), "75000")
                   AddLine(f, "Kredit", e(2), "75000")
                   f.btnSimpan.PerformClick()
                   f.Close()
               End Sub)
            ' Counting by type with Nominal 75000 also shows that the head stores the balanced
            ' line total.
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Head WHERE Jenis_Trx=@p0 AND Nominal=75000", e(0))))
        Next
        UI(Sub()
               Public_Var.List_Type = "JUM"
               Forms.List_Transaksi.btnNew.PerformClick()
               AddLine(Forms.Transaksi_Jurnal, "Debet", "1111011001", "1000")
               ' Here debit 1000 and credit 900 differ by 100, so the save is refused with a
               ' message. The JUM count stays at the 1 saved in the loop.
               AddLine(Forms.Transaksi_Jurnal, "Kredit", "2221011001", "900")
               Forms.Transaksi_Jurnal.btnSimpan.PerformClick()
           End Sub)
        Assert.StartsWith("Jurnal Tidak Seimbang", Messages.Last)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Head WHERE Jenis_Trx='JUM'")))
    End Sub

    <Fact>
    Public Sub NewAccountAppearsInTheTreeAndASeededOneIsEdited()
        ClickRibbon("Tools", "Account List")
        ' kas is a function so it reads the tree again on each call. Nodes are looked up by key
        ' along the path 1, 11, 111101.
        Dim kas = Function() Forms.Account.TreeView.Nodes(0).Nodes("1").Nodes("11").Nodes("111101")
        UI(Sub()
               ' Selecting a node loads its children, as a user's clicks down the tree do.
               Dim tv = Forms.Account.TreeView
               ' The order matters: each level's keys exist only after its parent has been
               ' selected, so skipping a level would make the next lookup return Nothing.
               tv.SelectedNode = tv.Nodes(0).Nodes("1")
               tv.SelectedNode = tv.Nodes(0).Nodes("1").Nodes("11")
               tv.SelectedNode = kas()
           End Sub)
        ' Account_Daftar opens modally, hence UIBegin.
        UIBegin(Sub() Forms.Account.btnNew.PerformClick())
        Dim code As String = Nothing
        UI(Sub()
               With Forms.Account_Daftar
                   code = .txtKodeAkun.Text
                   .txtNamaAkun.Text = "Kas Kecil"
                   .btnSave.PerformClick()
               End With
               ' The saved account must show under its parent without the tree being selected
               ' again.
               Assert.True(kas().Nodes.ContainsKey(code))
           End Sub)
        ' The seeded Kas and Bank come first under their header.
        Assert.Equal("1111011003", code)
        Assert.Equal("Kas Kecil", Scalar("SELECT NamaAkun FROM Akun_Daftar WHERE KodeAkun=@p0", code))
        ' Edit This Level on a seeded account opens it in Account_Daftar.
        UI(Sub() Forms.Account.TreeView.SelectedNode = kas().Nodes("1111011001"))
        ' Edit also opens Account_Daftar modally.
        UIBegin(Sub() Forms.Account.btnEdit.PerformClick())
        UI(Sub()
               With Forms.Account_Daftar
                   Assert.Equal("Kas", .txtNamaAkun.Text)
                   .txtNamaAkun.Text = "Kas Besar"
                   .btnSave.PerformClick()
               End With
           End Sub)
        ' The seeded account's rename is saved under the same code.
        Assert.Equal("Kas Besar", Scalar("SELECT NamaAkun FROM Akun_Daftar WHERE KodeAkun='1111011001'"))
    End Sub
End Class
