Imports Apotek

''' <summary>Users, access rights, company profile and closing the books.</summary>
Public Class AdminTests
    ''' <summary>
    ''' xUnit builds a new instance for every Fact, so each test here starts from what Host.Fresh
    ''' and Host.LogIn set up.
    ''' </summary>
    Public Sub New()
        Host.Fresh()
        Host.LogIn()
    End Sub

    <Fact>
    Public Sub NewUserLogsInWithTheLevelGiven()
        ' A level named Kasir is given PenjualanPOS but not Barang, so after logging in at that
        ' level one ribbon button should show and the other should not.
        Exec("INSERT INTO Hak_Akses (Level, Editing, Barang, PenjualanPOS) VALUES ('Kasir', 0, 0, 1)")
        ClickRibbon("Master Data", "Users")
        UI(Sub()
               With Forms.Users
                   ' Batal comes first, so the fields typed next are taken as a new user rather
                   ' than an edit of whatever the form opened on.
                   .btnBatal.PerformClick()
                   .txtUserID.Text = "02"
                   Press(.txtUserID, Keys.Enter)
                   .txtUserName.Text = "kasir1"
                   .txtPassword.Text = "rahasia"
                   .cboLevel.Text = "Kasir"
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Assert.Contains("Data Tersimpan", Messages)
        ' The login uses the ID and password just saved, so the checks below read the level from
        ' the stored user.
        Host.LogIn("kasir1", "rahasia")
        UI(Sub()
               Assert.Equal("Kasir", Public_Var.Level)
               Assert.False(Forms.MDI_Parent.btnBarang.Visible)
               Assert.True(Forms.MDI_Parent.btnPenjualanPOS.Visible)
           End Sub)
    End Sub

    <Fact>
    Public Sub RightSwitchedOffHidesItsButtonAtTheNextLogin()
        ' Jenis starts switched on, as the first assertion checks; it is switched off and saved
        ' here.
        ClickRibbon("Master Data", "Hak Akses")
        UI(Sub()
               With Forms.Hak_AksesFrm
                   Assert.True(.chkJenis.Checked)
                   .chkJenis.Checked = False
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        ' The change shows only after logging in again: btnJenis goes hidden while btnBarang,
        ' whose right was left alone, stays visible.
        Host.LogIn()
        UI(Sub()
               Assert.False(Forms.MDI_Parent.btnJenis.Visible)
               Assert.True(Forms.MDI_Parent.btnBarang.Visible)
           End Sub)
    End Sub

    <Fact>
    Public Sub CompanyNameSavedShowsInTheFooter()
        ' In the trial the ribbon button is disabled (Login.vb); its menu item opens the form.
        UI(Sub() Forms.MDI_Parent.mnuPerusahaan.PerformClick())
        UI(Sub()
               With Forms.Vendors
                   ' Apotek Sehat is the company name the fresh setup starts with.
                   Assert.Equal("Apotek Sehat", .txtNamaPerusahaan.Text)
                   .txtNamaPerusahaan.Text = "Apotek Baru"
                   .btnSimpan.PerformClick()
               End With
               ' The footer changes straight after saving, without a new login.
               Assert.Equal("Apotek Baru", Forms.MDI_Parent.FooterLicence.Text)
           End Sub)
        Assert.Equal("Apotek Baru", Scalar("SELECT NamaPerusahaan FROM System"))
    End Sub

    <Fact>
    Public Sub ClosingAPeriodPostsItsJournalsAndBatalUndoesIt()
        ' The year is closed from today's year, so T1 on 1 June falls inside it and T2 on 2
        ' January of the next year falls after it.
        Dim inside = New Date(Date.Today.Year, 6, 1), after = New Date(Date.Today.Year + 1, 1, 2)
        Exec("INSERT INTO Jurnal_Head (No_Trx,Tanggal,Jenis_Trx,Nominal) VALUES ('T1',@p0,'JUM',1000)", inside)
        Exec("INSERT INTO Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit) VALUES ('T1',@p0,1,'1111011001','Kas',1000,0)", inside)
        Exec("INSERT INTO Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit) VALUES ('T1',@p0,2,'3311011001','Penjualan',0,1000)", inside)
        ' T2 has a head but no detail lines, and being outside the period it must stay unposted.
        Exec("INSERT INTO Jurnal_Head (No_Trx,Tanggal,Jenis_Trx,Nominal) VALUES ('T2',@p0,'JUM',5)", after)
        ClickRibbon("Tools", "Tutup Buku")
        ' The Yes is queued so the confirmation that Proses asks is answered; Batal below needs
        ' its own.
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub() Forms.Tutup_Buku.btnProses.PerformClick())
        Assert.Equal(True, CBool(Scalar("SELECT Posted FROM Jurnal_Head WHERE No_Trx='T1'")))
        Assert.Equal(False, CBool(Scalar("SELECT Posted FROM Jurnal_Head WHERE No_Trx='T2'")))
        ' The 2 are T1's two detail lines; T2 has none to copy.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Closed")))
        ' Kas starts the next period at 1,000, T1's debit of 1,000 less its credit of 0.
        Assert.Equal(1000D, CDec(Scalar("SELECT Saldo_Awal FROM Akun_Awal_Closed WHERE KodeAkun='1111011001'")))
        ClickRibbon("Tools", "Batal Tutup Buku")
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub() Forms.Tutup_Buku_Batal.btnProses.PerformClick())
        ' Batal empties Jurnal_Closed again and puts T1 back to unposted.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_Closed")))
        Assert.Equal(False, CBool(Scalar("SELECT Posted FROM Jurnal_Head WHERE No_Trx='T1'")))
    End Sub
End Class
