Imports System.IO
Imports System.Reflection
Imports Apotek

''' <summary>The settings, maintenance and tool jobs of the ribbon (tab Tools and the right-hand buttons).</summary>
Public Class ToolsTests
    Implements IDisposable

    ''' <summary>
    ''' Every setting's value from before the test; Dispose writes them back.
    ''' </summary>
    Private ReadOnly Saved As New Dictionary(Of String, Object)
    ''' <summary>
    ''' A directory of its own for each test instance, used for backup files.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "apotek-tools-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Host.Fresh()
        Directory.CreateDirectory(Dir)
        ' The values are captured after Fresh and before login, so the restored values are the
        ' ones each test starts from.
        For Each p As Configuration.SettingsPropertyValue In Settings.PropertyValues
            Saved(p.Name) = Settings(p.Name)
        Next
        Host.LogIn()
    End Sub

    ''' <summary>The settings are the process's own: what a test saved is put back for the next.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each kv In Saved
            Settings(kv.Key) = kv.Value
        Next
        Settings.Save()
    End Sub

    ''' <summary>
    ''' On the UI thread: a timer answers the file dialog with this file once it shows, as a user types
    ''' the name and clicks its button; if the dialog refuses the name, the user cancels it.
    ''' </summary>
    Private Sub AnswerFileDialog(d As FileDialog, file As String)
        ' The ticks run every 100 ms while the dialog's modal loop is running, so the caller
        ' starts the timer first and then opens the dialog.
        Dim t As New Timer With {.Interval = 100}
        Dim field = Function(name As String) CType(GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), Button)
        AddHandler t.Tick, Sub()
                               ' The dialog's form exists only while it is shown; until it is
                               ' visible, the tick returns and waits for the next one.
                               Dim f = CType(GetType(CommonDialog).GetField("form", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), Form)
                               If f Is Nothing OrElse Not f.Visible Then Return
                               t.Stop()
                               ' The private name box, open/save button and cancel button are
                               ' reached by reflection.
                               CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), ComboBox).Text = file
                               field("openSaveButton").PerformClick()
                               If f.DialogResult = DialogResult.None Then field("cancelButton").PerformClick()
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndReadBackAtTheNextStart()
        ClickRibbon("Tools", "Setting")
        UI(Sub()
               With Forms.Settings
                   ' A one-digit terminal ID is refused on the first save with the 'must be 2
                   ' digits' message.
                   .txtTerminal.Text = "1"
                   .btnSave.PerformClick()
                   .txtUsaha.Text = "Apotek Sehat"
                   .SwitchPPN.Value = True
                   .txtPPN_Val.Text = "11"
                   .cboPrinter.Text = "No Printer"
                   .chkDrawer.Checked = True
                   .SwitchPD.Value = True
                   .txtPortName.Text = "COM9"
                   ' With the pole display set to COM9, the test on TabPage3 expects the message
                   ' asking to pick an available COM port.
                   .TabSetting.SelectedTab = .TabPage3
                   .btnTest.PerformClick()
                   .cboLocation.Text = "Gudang"
                   .cboDisc.Text = "Rupiah"
                   .txtMaxDisc.Text = "15"
                   .cboStyle.Text = "2"
                   .txtBackup.Text = Path.Combine(Dir, "Apotek.Bak")
                   .cboAkun.SelectedValue = "1111011002"
                   ' '02' passes, and this save writes every field, as 'Perubahan Tersimpan'
                   ' shows.
                   .txtTerminal.Text = "02"
                   .btnSave.PerformClick()
                   ' Style 2 shows as the 'Office 2007 Black' theme.
                   Assert.Equal("Office 2007 Black", .txtTheme.Text)
                   .Close()
               End With
               ' Reload reads back the saved settings, so the reopened form shows what was written
               ' and not values held in memory.
               Settings.Reload()
           End Sub)
        Assert.StartsWith("Terminal ID Harus Terdiri dari 2 Angka", Messages(0))
        Assert.EndsWith(" Mohon Pilih COM Port yang Tersedia!, Silahkan Cek Device Manager!", Messages(1))
        Assert.Equal("Perubahan Tersimpan", Messages(2))
        ClickRibbon("Tools", "Setting")
        UI(Sub()
               With Forms.Settings
                   Assert.Equal("Apotek Sehat", .txtUsaha.Text)
                   Assert.True(.SwitchPPN.Value)
                   Assert.Equal("11", .txtPPN_Val.Text)
                   Assert.Equal("No Printer", .cboPrinter.Text)
                   Assert.True(.chkDrawer.Checked)
                   Assert.True(.SwitchPD.Value)
                   Assert.Equal("COM9", .txtPortName.Text)
                   Assert.Equal("Gudang", .cboLocation.Text)
                   Assert.Equal("Rupiah", .cboDisc.Text)
                   Assert.Equal("15", .txtMaxDisc.Text)
                   Assert.Equal("2", .cboStyle.Text)
                   Assert.Equal(Path.Combine(Dir, "Apotek.Bak"), .txtBackup.Text)
                   Assert.Equal("1111011002", .cboAkun.SelectedValue)
                   ' The chosen style also colours this form grey (125, 125, 125), and the
                   ' Database Maintenance form as well.
                   Assert.Equal(Drawing.Color.FromArgb(125, 125, 125), .BackColor)
               End With
           End Sub)
        ClickRibbon("Tools", "Database Maintenance")
        UI(Sub() Assert.Equal(Drawing.Color.FromArgb(125, 125, 125), Forms.DB_Backup_Restore.BackColor))
    End Sub

    <Fact>
    Public Sub BackupThenRestoreBringsTheDataBack()
        Dim bak = Path.Combine(Dir, "Apotek.Bak")
        ' The company name from before the backup, expected back after the restore.
        Dim name = Scalar("SELECT NamaPerusahaan FROM System")
        ClickRibbon("Tools", "Database Maintenance")
        UI(Sub()
               ' The timer answers the dialog once btnbackup opens it.
               AnswerFileDialog(Forms.DB_Backup_Restore.SaveFileDialog, bak)
               Forms.DB_Backup_Restore.btnbackup.PerformClick()
           End Sub)
        Assert.True(File.Exists(bak))
        ' The backup the Exit path takes (MDI_Parent.Query) works the same way.
        UI(Sub() Forms.MDI_Parent.Query("BACKUP Database " & Settings.DBName & " TO DISK='" & Path.Combine(Dir, "Exit.Bak") & "' WITH FORMAT"))
        Assert.True(File.Exists(Path.Combine(Dir, "Exit.Bak")))
        ' Changing the name after the backup makes the restore visible.
        Exec("UPDATE System SET NamaPerusahaan = 'Changed'")
        ' Two questions come before the restore: the first takes OK and the second takes Yes.
        Answers.Enqueue(DialogResult.OK)
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               AnswerFileDialog(Forms.DB_Backup_Restore.OpenFileDialog, bak)
               Forms.DB_Backup_Restore.btnRestore.PerformClick()
           End Sub)
        Assert.Equal(name, Scalar("SELECT NamaPerusahaan FROM System"))
    End Sub

    <Fact>
    Public Sub RestoreFromAFileThatIsNotThereIsRefused()
        ' 'Kept' must survive a failed restore.
        Exec("UPDATE System SET NamaPerusahaan = 'Kept'")
        ClickRibbon("Tools", "Database Maintenance")
        Answers.Enqueue(DialogResult.OK)
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               ' None.Bak does not exist; the server's error ends with its name, no success
               ' message appears, and the data stays as it was.
               AnswerFileDialog(Forms.DB_Backup_Restore.OpenFileDialog, Path.Combine(Dir, "None.Bak"))
               Forms.DB_Backup_Restore.btnRestore.PerformClick()
           End Sub)
        Assert.Contains(Messages, Function(m) m.EndsWith("None.Bak"" does not exist. Please verify that you have entered the correct file name."))
        Assert.DoesNotContain("All Process Successfully Done", Messages)
        Assert.Equal("Kept", Scalar("SELECT NamaPerusahaan FROM System"))
    End Sub

    <Fact>
    Public Sub AnAttachedBackupIsLoggedIntoUnderTheNameGiven()
        ' The backup is taken while the name is 'Apotek Cabang', and the live database is then
        ' renamed 'Apotek Pusat', so the attached copy can be told apart.
        Dim bak = Path.Combine(Dir, "Attach.Bak")
        Exec("UPDATE System SET NamaPerusahaan = 'Apotek Cabang'")
        Exec("BACKUP DATABASE [" & Settings.DBName & "] TO DISK='" & bak & "' WITH FORMAT")
        Exec("UPDATE System SET NamaPerusahaan = 'Apotek Pusat'")
        ' The stand-in listens on a port of its own, so the server is named with it, without Online.
        Settings.TCP = False
        Settings.Server = "127.0.0.1," & Port
        ClickRibbon("Tools", "Server Setting")
        UI(Sub()
               Forms.Server.btnAttach.PerformClick()
               With Forms.DB_Attach
                   .cmbAuthentication.Text = "SQL Server Authentication"
                   .txtUserID.Text = "sa"
                   .txtPassword.Text = "x"
                   .txtDBName.Text = Settings.DBName & "_Cabang"
                   ' The first attach points at a missing file and fails; the second uses the
                   ' backup, succeeds and sends the program back to the splash screen.
                   .txtLocation.Text = Path.Combine(Dir, "None.Bak")
                   .btnAttach.PerformClick()
                   .txtLocation.Text = bak
                   .btnAttach.PerformClick()
               End With
               Assert.True(Forms.SplashScreen.Visible)
           End Sub)
        Assert.StartsWith("Attach Database Gagal Unable to open the physical file", Messages(0))
        Assert.Equal("Attach Database Sukses", Messages.Last)
        ' Logging in again opens the attached database, which shows 'Apotek Cabang'.
        Host.LogIn()
        UI(Sub() Assert.False(Forms.Login.Visible))
        Assert.Equal("Apotek Cabang", Scalar("SELECT NamaPerusahaan FROM System"))
    End Sub

    ''' <summary>Starts on a version 9 database changed by these statements, and answers the upgrade's questions.</summary>
    Private Sub LogInToAnOlderDatabase(ParamArray sql() As String)
        ' Fresh gives a current database, and setting DB_Ver to 9 makes login treat it as an older
        ' one.
        Host.Fresh()
        Exec("UPDATE Ver SET DB_Ver = '9'")
        For Each s In sql
            Exec(s)
        Next
        ' The replies are taken in the order the upgrade's dialogs appear.
        Answers.Enqueue(DialogResult.Yes)
        Answers.Enqueue(DialogResult.OK)
        Answers.Enqueue(DialogResult.Yes)
        Host.LogIn()
    End Sub

    <Fact>
    Public Sub AnOlderDatabaseIsUpgradedAtLogin()
        ' The upgrade ends at version 10, puts back the dropped Beli_ID column so that
        ' COUNT(Beli_ID) runs, and leaves Barang_Temp empty.
        LogInToAnOlderDatabase("ALTER TABLE Hutang_InPeriod DROP COLUMN Beli_ID")
        Assert.Equal("Upgrade Database Sukses", Messages.Last)
        Assert.Equal("10", Scalar("SELECT DB_Ver FROM Ver"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(Beli_ID) FROM Hutang_InPeriod")))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Barang_Temp")))
        ' A step that fails is counted, and the steps after it still run.
        LogInToAnOlderDatabase("DROP TABLE BeliHead_AfterPeriod", "ALTER TABLE Hutang_InPeriod DROP COLUMN Beli_ID")
        ' Dropping BeliHead_AfterPeriod makes two steps fail, and the final message counts them.
        Assert.Equal("Upgrade Database Sukses Dengan 2 Error", Messages.Last)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(Beli_ID) FROM Hutang_InPeriod")))
    End Sub

    <Fact>
    Public Sub HistoryCleanerCarriesTheClosingBalancesForward()
        ' Stock starts at 10, with 5 bought and 3 sold, so the cleaner carries 10 + 5 - 3 = 12
        ' forward.
        Exec("INSERT INTO Barang (Kode, Nama, Jenis, Stocked) VALUES ('B1', 'Obat', 1, 1)")
        Exec("INSERT INTO Stock_Awal VALUES ('B1', 'Gudang', 10)")
        Exec("INSERT INTO BeliDetail (NoFak, KodeBrg, Qty, Lokasi) VALUES ('P1', 'B1', 5, 'Gudang')")
        Exec("INSERT INTO JualDetail (NoFak, KodeBrg, Qty, Lokasi) VALUES ('J1', 'B1', 3, 'Gudang')")
        ' Customer 000 owes 2000 on J1 less 500 paid (1500); supplier 000 is owed 5000 on P1 less
        ' 1500 paid (3500).
        Exec("INSERT INTO JualHead (NoFaktur, Customer, Total, Bayar, Sisa) VALUES ('J1', '000', 3000, 1000, 2000)")
        Exec("INSERT INTO Piutang (NoFaktur, Customer, Bayar) VALUES ('PP1', '000', 500)")
        Exec("INSERT INTO BeliHead (NoFaktur, Supplier, Total, Bayar, Sisa) VALUES ('P1', '000', 5000, 0, 5000)")
        Exec("INSERT INTO Hutang (NoFaktur, Supplier, Bayar) VALUES ('H1', '000', 1500)")
        ' A balanced journal: 3000 debit on 1111011001 and 3000 credit on 3311011001.
        Exec("INSERT INTO Jurnal_Detail (No_Trx, Idx, KodeAkun, Debet, Kredit, Posted) VALUES ('J1', 1, '1111011001', 3000, 0, 0)")
        Exec("INSERT INTO Jurnal_Detail (No_Trx, Idx, KodeAkun, Debet, Kredit, Posted) VALUES ('J1', 2, '3311011001', 0, 3000, 0)")
        Dim bak = Path.Combine(Dir, "Apotek.Bak")
        ClickRibbon("Tools", "Database Maintenance")
        Answers.Enqueue(DialogResult.OK)
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub()
               ' Starting the cleaner makes a backup through the save dialog, answered with bak,
               ' and OK and Yes are queued for its questions.
               Forms.DB_Backup_Restore.btnCleaner.PerformClick()
               AnswerFileDialog(Forms.DB_Backup_Restore.SaveFileDialog, bak)
               Forms.History_Cleaner.StartButton.PerformClick()
           End Sub)
        Assert.Equal("Proses Selesai.", Messages.Last)
        Assert.True(File.Exists(bak))
        Assert.Equal(12D, CDec(Scalar("SELECT Stock FROM Stock_Awal WHERE Kode = 'B1'")))
        Assert.Equal(12D, CDec(Scalar("SELECT Stock FROM Lokasi_Stock WHERE Kode = 'B1'")))
        Assert.Equal(1500D, CDec(Scalar("SELECT SaldoAwal FROM Customer WHERE Kode = '000'")))
        Assert.Equal(3500D, CDec(Scalar("SELECT SaldoAwal FROM Supplier WHERE Kode = '000'")))
        ' 1111011001 keeps its 3000 as opening balance; the 3000 posted to 3311011001 ends as 3000
        ' on 2221011002 and 0 on 3311011001.
        Assert.Equal(3000D, CDec(Scalar("SELECT Saldo_Awal FROM Akun_Daftar WHERE KodeAkun = '1111011001'")))
        Assert.Equal(3000D, CDec(Scalar("SELECT Saldo_Awal FROM Akun_Daftar WHERE KodeAkun = '2221011002'")))
        Assert.Equal(0D, CDec(Scalar("SELECT Saldo_Awal FROM Akun_Daftar WHERE KodeAkun = '3311011001'")))
        ' All four transaction tables are empty afterwards.
        Assert.Equal(0, CInt(Scalar("SELECT (SELECT COUNT(*) FROM JualHead) + (SELECT COUNT(*) FROM BeliDetail) + (SELECT COUNT(*) FROM Jurnal_Detail) + (SELECT COUNT(*) FROM Hutang)")))
    End Sub

    <Fact>
    Public Sub UpdateKeyboardAndHelpFailAsTheirCodeHandlesIt()
        ' Check Update and On Screen Keyboard each fail and give the first two messages.
        ClickRibbon("Tools", "Check Update")
        ClickRibbon("Tools", "On Screen Keyboard")
        Dim about As String = Nothing
        UI(Sub()
               ' The timer closes the About box when Bantuan shows it and keeps its title; the
               ' help viewer's failure then follows as the third message.
               Dim t As New Timer With {.Interval = 100}
               AddHandler t.Tick, Sub()
                                      If Not Forms.AboutBox.Visible Then Return
                                      t.Stop()
                                      about = Forms.AboutBox.Text
                                      Forms.AboutBox.OKButton.PerformClick()
                                  End Sub
               t.Start()
           End Sub)
        ClickRibbon("Tools", "Bantuan")
        Assert.StartsWith("About ", about)
        Assert.Equal({"Error Checking Update", "Cannot find the specified file"}, Messages.Take(2))
        Assert.StartsWith("The help viewer could not load.", Messages(2))
    End Sub
End Class
