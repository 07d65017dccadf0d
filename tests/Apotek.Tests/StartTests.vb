Imports Apotek

''' <summary>The program's start: splash, licence status, login into the main window.</summary>
Public Class StartTests
    Public Sub New()
        ' This only resets the database; each test logs in by itself, or does not log in at all.
        Host.Fresh()
    End Sub

    <Fact>
    Public Sub AdministratorLogsInToTheRibbonWithTheCompanyInTheFooter()
        Host.LogIn()
        UI(Sub()
               Assert.True(Forms.MDI_Parent.Visible)
               ' The footer shows the company name stored in System, and the Administrator level
               ' leaves btnBarang visible.
               Assert.Equal(CStr(Scalar("SELECT NamaPerusahaan FROM System")), Forms.MDI_Parent.FooterLicence.Text)
               Assert.Equal("Administrator", Public_Var.Level)
               Assert.True(Forms.MDI_Parent.btnBarang.Visible)
           End Sub)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        ' A wrong password leaves the main window hidden.
        Host.LogIn("Admin", "wrong")
        Assert.Contains("Password salah!", Messages)
        UI(Sub() Assert.False(Forms.MDI_Parent.Visible))
    End Sub

    <Fact>
    Public Sub TrialRunsFromFirstUseAndRefusesEveryCode()
        UI(Sub()
               Assert.Equal("Uji Coba", Public_Var.Status_Aktivasi)
               ' A fresh start runs in trial with the expiry 30 days ahead.
               Assert.Equal(Date.Today.AddDays(30), Settings.Expired)
               ' The empty string, the program's Key_Code and the stored KeyCode are each refused
               ' with 'Kode Salah', and no activation code is stored.
               For Each entry In {"", Public_Var.Key_Code, Settings.KeyCode}
                   Forms.Aktivasi.Show()
                   Forms.Aktivasi.txtActivationCode.Text = entry
                   Forms.Aktivasi.btnSubmit.PerformClick()
               Next
               Assert.Equal("", Settings.ActivationCode)
           End Sub)
        Assert.Equal({"Kode Salah", "Kode Salah", "Kode Salah"}, Messages.ToArray)
    End Sub

    <Fact>
    Public Sub TrialEndsOnItsExpiryDate()
        UI(Sub()
               ' An expiry equal to today already counts as expired.
               Settings.Expired = Date.Today
               Forms.SplashScreen.CEK_Aktivasi()
               Assert.Equal("Expired", Public_Var.Status_Aktivasi)
               ' The 30-day expiry is restored and checked again, so the status left in the
               ' process is the trial's.
               Settings.Expired = Date.Today.AddDays(30)
               Forms.SplashScreen.CEK_Aktivasi()
           End Sub)
    End Sub

    <Fact>
    Public Sub ServerSettingsAreTestedAndSaved()
        Host.LogIn()
        ClickRibbon("Tools", "Server Setting")
        UI(Sub()
               With Forms.Server
                   .btnTest.PerformClick()
                   ' The first test uses the current port and succeeds; port 1 fails, and saving
                   ' keeps port 1 in Settings.
                   .txtPort.Text = "1"
                   .btnTest.PerformClick()
                   .btnSave.PerformClick()
               End With
           End Sub)
        Assert.Equal("Koneksi Sukses", Messages(0))
        Assert.StartsWith("Koneksi Gagal", Messages(1))
        Assert.Equal("1", Settings.Port)
    End Sub
End Class
