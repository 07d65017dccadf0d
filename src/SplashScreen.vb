Imports System.Data.SqlClient
Public Class SplashScreen

    ''' <summary>
    ''' Sets the licence status. Key_Code is this machine's serial. No activation code is derived
    ''' here: Code is a value no one can type, so Status_Aktivasi is "Aktif" only if a saved code
    ''' equals it. Otherwise the program is a trial ("Uji Coba") from its first use until
    ''' My.Settings.Expired, and "Expired" from that day on.
    ''' </summary>
    Public Sub CEK_Aktivasi()
        Dim Hash() As Byte = System.Security.Cryptography.MD5.Create().ComputeHash(System.Text.Encoding.UTF8.GetBytes(Environment.MachineName.ToUpper))
        Key_Code = BitConverter.ToString(Hash, 0, 8).Replace("-", "")
        Code = vbNullChar & Guid.NewGuid.ToString
        If My.Settings.ActivationCode = Code Then
            Status_Aktivasi = "Aktif"
            Exit Sub
        End If
        If My.Settings.First_Use = Date.MinValue Then
            My.Settings.KeyCode = Key_Code
            My.Settings.First_Use = Date.Today
            My.Settings.Expired = DateAdd(DateInterval.Day, 30, Date.Today)
            My.Settings.Save()
        End If
        If Date.Today >= My.Settings.Expired Then
            Status_Aktivasi = "Expired"
        Else
            Status_Aktivasi = "Uji Coba"
        End If
    End Sub

    ''' <summary>
    ''' Opens and closes the database once; True when it answers.
    ''' </summary>
    Public Function CEK_Koneksi() As Boolean
        If SQL_Conn.Open() Is Nothing Then Return False
        SQL_Conn.Close()
        Return True
    End Function

    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        lblApp.Text = My.Application.Info.Title
        PB.Value = 0
        SplashTimer.Start()
    End Sub

    Private Sub SplashTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplashTimer.Tick
        If PB.Value < PB.Maximum Then
            PB.Value = Math.Min(PB.Maximum, PB.Value + 10)
            Exit Sub
        End If
        SplashTimer.Stop()
        lblStatus.Text = "Cek Koneksi Database..."
        If CEK_Koneksi() = False Then
            ' Without a database the user sets the connection first; closing Server ends the program.
            Me.Hide()
            Server.Status = ""
            Server.Show()
            Exit Sub
        End If
        CEK_Aktivasi()
        Me.Hide()
        If Status_Aktivasi = "Expired" Then
            Aktivasi.Show()
        Else
            Login.Show()
        End If
    End Sub
End Class
