''' <summary>
''' Signs a user in against the Users table and prepares the main MDI_Parent window before showing
''' it. On login, CheckUsers loads the rows matching the typed name so btnLogin_Click can tell
''' whether the name exists. Find_User then reads the stored password and level into shared fields,
''' and the typed password is compared with them. On a match this form hides, the Koperasi controls
''' on MDI_Parent are shown or hidden according to the JenisUsaha setting, and MDI_Parent.Hak_Akses
''' runs before the parent is shown. Login_Load applies the saved style and theme.
''' </summary>
Public Class Login

    ''' <summary>
    ''' Fills objDataTable with users whose UserName equals the typed text, untrimmed.
    ''' btnLogin_Click calls this before any validation and uses the row count to report an unknown
    ''' name.
    ''' </summary>
    Public Sub CheckUsers()
        objCommand = New SqlClient.SqlCommand
        StrSQL = "SELECT * FROM Users WHERE UserName = @UserName "

        With objCommand
            .Connection = SQL_Conn.Open()
            .CommandText = StrSQL
            .Parameters.AddWithValue("@UserName", txtUser.Text)
        End With
        objDataAdapter = New SqlClient.SqlDataAdapter(objCommand)

        ' DataSet.Clear empties the rows left from an earlier attempt. Without it Fill would
        ' append to them, and a mistyped name could look found.
        objDataSet.Clear()
        objDataAdapter.Fill(objDataSet, "MDT_user")

        objDataTable = objDataSet.Tables("MDT_user")
        ' The rows are already copied into the data set, so the connection can close while
        ' objDataTable stays usable.
        SQL_Conn.Close()
    End Sub


    ''' <summary>
    ''' Reads the stored id, name, password and level for the trimmed user name into shared fields
    ''' that btnLogin_Click compares against. If several rows match, the loop leaves the values of
    ''' the last one.
    ''' </summary>
    Public Sub Find_User()
        objCommand = New SqlClient.SqlCommand
        With objCommand
            .Connection = SQL_Conn.Open()
            .CommandText = "Select [User_ID],[UserName],[Password],[Level] from [Users] where [UserName]=@UserName "
            .Parameters.AddWithValue("@UserName", Trim(txtUser.Text))
        End With
        Reader = objCommand.ExecuteReader
        Try
            While Reader.Read
                User_ID = CStr(Reader.GetValue(0))
                Username = CStr(Reader.GetValue(1))
                Password = CStr(Reader.GetValue(2))
                Level = CStr(Reader.GetValue(3))

            End While
        Catch ex As Exception
            ' Clearing Password keeps a value from an earlier read from being used in the
            ' comparison after a failed read.
            Password = ""
            MsgBox("Error")
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Hides setup, accounting, search and book-closing menus on MDI_Parent. It only sets Visible
    ''' to False, so anything that needs these entries back must show them again.
    ''' </summary>
    Public Sub Admin()
        With MDI_Parent

            .mnuBarang.Visible = False
            .mnuJenis.Visible = False

            .mnuUser.Visible = False
            .mnuPerusahaan.Visible = False
            'transaksi akuntansi
            .TransaksiAkuntansiMnu.Visible = False
            .LaporanAkuntansiMnu.Visible = False
            .PencarianTransaksiToolStripMenuItem.Visible = False
            'Setting
            .SetupAcountListMenu.Visible = False
            .SetupSaldoAwal.Visible = False
            .AutoJurnalMnu.Visible = False
            .TutupBukuToolStripMenuItem.Visible = False
            .BatalTutupBukuToolStripMenuItem.Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Hides many menu items on MDI_Parent together with their matching toolbar buttons, such as
    ''' mnuPembelian with btnPembelian and mnuHutang with btnHutang. btnPenjualanFaktur is disabled
    ''' rather than hidden, so it stays visible.
    ''' </summary>
    Public Sub Kasir()
        With MDI_Parent
            'tranasksi akuntansi
            .TransaksiAkuntansiMnu.Visible = False
            .tabTransaksiAkuntansi.Visible = False
            .LaporanAkuntansiMnu.Visible = False
            .TabLaporanAkuntansi.Visible = False

            .btnBarang.Visible = False
            .btnJenis.Visible = False
            .btnSupplier.Visible = False
            .mnuUser.Visible = False
            .btnUser.Visible = False
            .mnuPerusahaan.Visible = False
            .btnPerusahaan.Visible = False
            .mnuPenyesuaianStock.Visible = False
            .btnPenyesuaian.Visible = False

            .mnuPembelian.Visible = False
            .btnPembelian.Visible = False

            .mnuHutang.Visible = False
            .btnHutang.Visible = False

            .ToolMnu.Visible = False
            .TabTools.Visible = False
            .mnuReturPembelian.Visible = False
            .btnReturBeli.Visible = False

            .TabLaporan.Visible = False
            .btnPiutang.Visible = False

            .btnPenggunaan.Visible = False
            .btnPenjualanFaktur.Enabled = False
            .btnTransfer.Visible = False



        End With
    End Sub


    ''' <summary>
    ''' Hides the same five controls that Koperasi shows. btnLogin_Click calls one of the two on
    ''' each successful login.
    ''' </summary>
    Public Sub Non_Koperasi()
        With MDI_Parent

            .mnuAnggotaMaster.Visible = False


            .mnuAnggotaSimpanan.Visible = False

            .KoperasiToolStripMenuItem.Visible = False
            .btnAnggotaKoperasi.Visible = False
            .barTransaksiKoperasi.Visible = False

        End With
    End Sub

    ''' <summary>
    ''' Sets the five controls hidden by Non_Koperasi back to visible, undoing any earlier hide.
    ''' </summary>
    Public Sub Koperasi()
        With MDI_Parent
            'Koperasi

            .mnuAnggotaMaster.Visible = True

            .mnuAnggotaSimpanan.Visible = True

            .KoperasiToolStripMenuItem.Visible = True
            .btnAnggotaKoperasi.Visible = True
            .barTransaksiKoperasi.Visible = True

        End With
    End Sub
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        ' CheckUsers runs before the empty-field checks, so the database is queried even when both
        ' boxes are blank.
        CheckUsers()

        ' This first test uses trimmed text, so both boxes holding only spaces count as empty. The
        ' next two tests compare the raw text.
        If txtUser.Text.Trim = "" And txtPassword.Text.Trim = "" Then
            [Msg] = MsgBox("Masukan Username dan Password", vbOKOnly, "Pesan")
            txtUser.Select()
        ElseIf txtUser.Text = "" Then
            [Msg] = MsgBox("Masukan Username ", vbOKOnly, "Pesan")
            txtUser.Select()
        ElseIf txtPassword.Text = "" Then
            [Msg] = MsgBox("Masukan password ", vbOKOnly, "Pesan")
            txtPassword.Select()
        ElseIf objDataTable.Rows.Count <= 0 Then
            [Msg] = MsgBox("Username tidak ada ", vbOKOnly, "Pesan")
            txtUser.Text = ""
            txtPassword.Text = ""
            txtUser.Select()
        Else
            Find_User()
            ' Compares the password read by Find_User with the trimmed typed text, so spaces typed
            ' before or after the password are ignored.
            If [Password] <> Trim(txtPassword.Text) Then
                [Msg] = MsgBox("Password salah!", vbOKOnly, "Pesan")
                txtPassword.Text = ""
                txtPassword.Select()

            Else
                Me.Hide()
                ' Any of the three JenisUsaha values KOPERASI, KSU or KOP shows the Koperasi
                ' controls; every other value hides them.
                If My.Settings.JenisUsaha = "KOPERASI" Or My.Settings.JenisUsaha = "KSU" Or My.Settings.JenisUsaha = "KOP" Then
                    Call Koperasi()
                Else
                    Non_Koperasi()

                End If

                ' Visibility is set before Hak_Akses and Show, so the parent appears already
                ' configured.
                MDI_Parent.Hak_Akses()
                MDI_Parent.Show()
                MDI_Parent.Focus()
                'batasi
                If Status_Aktivasi = "Uji Coba" Then
                    ' When Status_Aktivasi is "Uji Coba", btnPerusahaan is disabled after the
                    ' parent is shown.
                    With MDI_Parent
                        .btnPerusahaan.Enabled = False

                    End With
                End If
            End If
        End If

    End Sub

    Private Sub txtUser_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUser.KeyDown
        ' Enter moves focus from the user box to the password box.
        If e.KeyCode = Keys.Enter Then
            txtPassword.Select()
        End If
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' PerformClick sends Enter through btnLogin_Click, so the same checks run as for a
            ' button press.
            btnLogin.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' End terminates the whole application at once, not just this form.
    ''' </summary>
    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        End
    End Sub

    Private Sub Login_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' StyleManager takes the saved style number; the same number also picks the form's
        ' background color below.
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Each Style value from 0 to 9 picks a fixed color, and 4 and 7 both give WhiteSmoke. Any
        ' other value leaves the form's existing color.
        If My.Settings.Style = 0 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        End If
        If My.Settings.Style = 1 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(214, Byte), Integer))
        End If
        If My.Settings.Style = 2 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        End If
        If My.Settings.Style = 3 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
        End If
        If My.Settings.Style = 4 Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        End If
        If My.Settings.Style = 6 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        End If
        If My.Settings.Style = 7 Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(226, Byte), Integer))
        End If
        If My.Settings.Style = 9 Then
            Me.BackColor = System.Drawing.Color.White
        End If

        ' Green Doted is tiled and the other images are stretched. None removes the image, and an
        ' unrecognised name keeps whatever image the form already had.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If


    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opens Help.chm from a Help folder under the application's startup path, at its keyword
        ' index.
        Help.ShowHelp(Me, "" & Application.StartupPath & "\Help\Help.chm", HelpNavigator.KeywordIndex)
    End Sub

    Private Sub btnOSK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOSK.Click
        Try
            ' Major and minor versions are joined as text before parsing, so 6.1 becomes 61 and
            ' 6.2 becomes 62. Anything above 61 starts TabTip from its fixed path; anything else
            ' starts osk.exe.
            Dim osVersion As Double = CDbl(Environment.OSVersion.Version.Major.ToString & Environment.OSVersion.Version.Minor.ToString)
            If osVersion > 61 Then 'OS Is Newer Than Windows 7
                Process.Start("C:\Program Files\Common Files\Microsoft Shared\ink\TabTip.exe")
            Else 'OS Is Older Than Windows 7
                Process.Start("osk.exe")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        ' Focus returns to the user box whether or not the keyboard program started.
        txtUser.Focus()
    End Sub
End Class
