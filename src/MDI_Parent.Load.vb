' Runs the start-up sequence of the MDI parent window. On load it double-buffers the MDI client
' area and reads the company details from the System table into Public_Var. It also copies
' settings into Public_Var, fills the footer, and applies the background image, style colours and
' menu theme from My.Settings. It then selects the transaction tab, runs CEK_VER, may start the
' background worker, and can send a greeting to a serial port. GET_System must run before the
' footer and the serial greeting, because both read Public_Var.Naper, which it fills.
Imports System.Data.SqlClient
Imports System.Reflection
Imports PCS.iniFile
Imports System.Security.Cryptography

Partial Public Class MDI_Parent
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub MDI_Utama_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim control As Control
        ' MdiClient exposes SetStyle only as a non-public instance method, so it is called through
        ' reflection to switch on optimized double buffering for the MDI background area.
        For Each control In Me.Controls
            If TypeOf control Is MdiClient Then
                Dim mdi As Control = control
                Dim mdiProp As Type = mdi.[GetType]()
                Dim method As MethodInfo = mdiProp.GetMethod("SetStyle", BindingFlags.NonPublic Or BindingFlags.Instance)
                method.Invoke(mdi, New Object() {ControlStyles.OptimizedDoubleBuffer, True})
            End If
        Next
        ' Naper is loaded here so that the footer and the serial greeting below have a value to
        ' show.
        GET_System()
        GET_Settings()

        Read_Setting()

        FooterLicence.Text = Public_Var.Naper
        FooterCopyRight.Text = "Northwind Systems"
        FooterUserName.Text = Public_Var.Username
        FooterUserID.Text = Public_Var.User_ID
        footerWeb.Text = My.Settings.Web
        ToolBarToolStripMenuItem.CheckState = CheckState.Unchecked
        Change_Image()

        StyleManager.ManagerStyle = CType(My.Settings.Style, DevComponents.DotNetBar.eStyle)
        Me.Icon = My.Resources.Apotek
        If My.Settings.Style = 0 Then
            MyBase.BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = 1 Then
            MyBase.BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = 2 Then
            MyBase.BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = 3 Then
            MyBase.BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = 4 Then
            MyBase.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            MyBase.BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = 6 Then
            MyBase.BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = 7 Then
            MyBase.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            MyBase.BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = 9 Then
            MyBase.BackColor = Color.White
        End If
        ' Maps the stored style index 0 to 9 to a form back colour; any other index leaves the
        ' colour as it was, and the status strip then copies whatever colour results.
        If My.Settings.Style = 0 Then
            MyBase.BackColor = Color.FromArgb(194, 217, 247)
        ElseIf My.Settings.Style = 1 Then
            MyBase.BackColor = Color.FromArgb(202, 205, 214)
        ElseIf My.Settings.Style = 2 Then
            MyBase.BackColor = Color.FromArgb(125, 125, 125)
        ElseIf My.Settings.Style = 3 Then
            MyBase.BackColor = Color.FromArgb(238, 243, 250)
        ElseIf My.Settings.Style = 4 Then
            MyBase.BackColor = Color.FromArgb(255, 255, 255)
        ElseIf My.Settings.Style = 5 Then
            MyBase.BackColor = Color.FromArgb(207, 221, 238)
        ElseIf My.Settings.Style = 6 Then
            MyBase.BackColor = Color.FromArgb(211, 211, 211)
        ElseIf My.Settings.Style = 7 Then
            MyBase.BackColor = Color.FromArgb(252, 252, 252)
        ElseIf My.Settings.Style = 8 Then
            MyBase.BackColor = Color.FromArgb(208, 215, 226)
        ElseIf My.Settings.Style = 9 Then
            MyBase.BackColor = Color.White
        End If
        StatusStrip.BackColor = MyBase.BackColor
        ' A theme name that matches none of these exact strings leaves the menu strip's background
        ' image as it was; Green Doted tiles its image while the other themes stretch theirs.
        If My.Settings.Theme = "Silver" Then
            MenuStrip.BackgroundImage = My.Resources.Silver
            MenuStrip.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            MenuStrip.BackgroundImage = My.Resources.Light_Blue
            MenuStrip.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            MenuStrip.BackgroundImage = My.Resources.Green_Doted
            MenuStrip.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            MenuStrip.BackgroundImage = My.Resources.Pink
            MenuStrip.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            MenuStrip.BackgroundImage = My.Resources.Yellow
            MenuStrip.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            MenuStrip.BackgroundImage = My.Resources.Violet
            MenuStrip.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            MenuStrip.BackgroundImage = Nothing
        End If
        tabTransaksi.Select()
        CEK_VER()
        ' The worker is started only after CEK_VER has returned, and only when automatic update is
        ' switched on.
        If My.Settings.AutoUpdate = True Then BackgroundWorker.RunWorkerAsync()
        If My.Settings.PD = True Then
            Try
                Dim Seri1 As Integer
                Dim seri2 As Integer
                Dim x As Integer = Public_Var.Naper.Length
                ' Pads the name to centre it in 20 columns: a 12-character name gets (20-12)/2 = 4
                ' spaces on each side. For an odd gap CInt rounds half to even, so a 13-character
                ' name gets 3.5 rounded to 4 on each side, 21 columns in all. Names of 20 or more
                ' characters get no padding.
                If Public_Var.Naper.Length < 20 Then
                    Seri1 = CInt((20 - Public_Var.Naper.Length) / 2)
                    seri2 = CInt((20 - Public_Var.Naper.Length) / 2)
                Else
                    Seri1 = 0
                    seri2 = 0
                End If
                With SP
                    .PortName = My.Settings.Port_Name
                    ' The port is opened and closed inside this block, and any failure is caught
                    ' so that loading the form goes on.
                    .Open()
                    ' A form-feed character is sent before the greeting text.
                    .Write(Chr(12))
                    .WriteLine("" & Space(4) & "Wellcome To" & Space(4) & vbCr)
                    .WriteLine("" & Space(Seri1) & "" & Public_Var.Naper & "" & Space(seri2) & "")
                    .Close()
                End With
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the company name, address and phone from the System table into Public_Var; if several
    ''' rows come back, the last row's values remain. A NULL in any of these columns makes CStr
    ''' throw, which lands in the fallback that sets all three to "-".
    ''' </summary>
    Public Sub GET_System()
        Public_Var.cmdSystem = New SqlCommand
        With Public_Var.cmdSystem
            .Connection = Public_Var.SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) " & _
            "FROM System"
        End With
        Public_Var.Reader = Public_Var.cmdSystem.ExecuteReader
        Try
            While Public_Var.Reader.Read
                Public_Var.Naper = CStr(Public_Var.Reader.GetValue(0))
                Public_Var.Alamat = CStr(Public_Var.Reader.GetValue(1))
                Public_Var.Telpon = CStr(Public_Var.Reader.GetValue(2))
            End While
        Catch ex As Exception
            Public_Var.Naper = "-"
            Public_Var.Alamat = "-"
            Public_Var.Telpon = "-"
            Public_Var.SQL_Conn.Close()
        End Try
        Public_Var.SQL_Conn.Close()
    End Sub


    ''' <summary>
    ''' Loads the background image whose path is in settings; if that fails it tries
    ''' Gambar\Background.jpg under the startup folder, and if that also fails the previous image
    ''' stays. Layout is Stretch or Center only when the setting is exactly that word, otherwise
    ''' Tile.
    ''' </summary>
    Public Sub Change_Image()
        Try
            Me.BackgroundImage = Image.FromFile("" & My.Settings.BckImage & "")
            If My.Settings.Layout = "Stretch" Then
                Me.BackgroundImageLayout = ImageLayout.Stretch
            ElseIf My.Settings.Layout = "Center" Then
                Me.BackgroundImageLayout = ImageLayout.Center
            Else
                Me.BackgroundImageLayout = ImageLayout.Tile
            End If

        Catch ex As Exception
            Try
                Me.BackgroundImage = Image.FromFile("" & Application.StartupPath & "\Gambar\Background.jpg")
                If My.Settings.Layout = "Stretch" Then
                    Me.BackgroundImageLayout = ImageLayout.Stretch
                ElseIf My.Settings.Layout = "Center" Then
                    Me.BackgroundImageLayout = ImageLayout.Center
                Else
                    Me.BackgroundImageLayout = ImageLayout.Tile
                End If
            Catch ex2 As Exception

            End Try

        End Try
    End Sub


    ''' <summary>
    ''' Copies several settings into Public_Var fields and disables ByOpMenu while Auto_Journal is
    ''' on, enabling it otherwise.
    ''' </summary>
    Public Sub GET_Settings()
        Public_Var.Usaha = My.Settings.JenisUsaha
        Public_Var.Customer_Based = My.Settings.Customer_Based
        Public_Var.Auto_Print = My.Settings.Auto_Print
        Public_Var.Size_Nota = My.Settings.Ukuran_Nota
        Public_Var.Auto_Qty = My.Settings.Auto_Qty
        Public_Var.Auto_Disc = My.Settings.Auto_Disc
        Public_Var.Def_Disc = My.Settings.Standard_Disc

        If My.Settings.Auto_Journal = True Then
            ByOpMenu.Enabled = False
        Else
            ByOpMenu.Enabled = True
        End If
    End Sub
End Class
