Imports Apotek

''' <summary>The program's start: splash, licence status, login into the main window.</summary>
Public Class StartTests
    Public Sub New()
        Host.Fresh()
    End Sub

    Private Sub LogIn(user As String, password As String)
        UI(Sub()
               Forms.SplashScreen.Show()
           End Sub)
        For i = 1 To 100
            Pump(100)
            Dim shown As Boolean
            UI(Sub() shown = Forms.Login.Visible)
            If shown Then Exit For
        Next
        UI(Sub()
               Forms.Login.txtUser.Text = user
               Forms.Login.txtPassword.Text = password
               Forms.Login.btnLogin.PerformClick()
           End Sub)
        Pump()
    End Sub

    <Fact>
    Public Sub AdministratorLogsInToTheRibbonWithTheCompanyInTheFooter()
        LogIn("Admin", "admin")
        UI(Sub()
               Assert.True(Forms.MDI_Parent.Visible)
               Assert.Equal(CStr(Scalar("SELECT NamaPerusahaan FROM System")), Forms.MDI_Parent.FooterLicence.Text)
               Assert.Equal("Administrator", Public_Var.Level)
               Assert.True(Forms.MDI_Parent.btnBarang.Visible)
           End Sub)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        LogIn("Admin", "wrong")
        Assert.Contains("Password salah!", Messages)
        UI(Sub() Assert.False(Forms.MDI_Parent.Visible))
    End Sub

    <Fact>
    Public Sub TrialRunsFromFirstUseAndRefusesEveryCode()
        UI(Sub()
               Assert.Equal("Uji Coba", Public_Var.Status_Aktivasi)
               Assert.Equal(Date.Today.AddDays(30), Settings.Expired)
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
               Settings.Expired = Date.Today
               Forms.SplashScreen.CEK_Aktivasi()
               Assert.Equal("Expired", Public_Var.Status_Aktivasi)
               Settings.Expired = Date.Today.AddDays(30)
               Forms.SplashScreen.CEK_Aktivasi()
           End Sub)
    End Sub
End Class
