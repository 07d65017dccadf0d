Imports System.Data.SqlClient
''' <summary>
''' The company profile: the one row of System (NamaPerusahaan, NPWP, Alamat, Tlp, Promo) that the
''' receipts, reports and the status bar read.
''' </summary>
Public Class Vendors

    ''' <summary>
    ''' Only the first row returned is read. If the table is empty, the boxes keep whatever text
    ''' they already had.
    ''' </summary>
    Sub SELECT_System()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT NamaPerusahaan,NPWP,Alamat,Tlp,Promo FROM System"
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                ' A NULL column shows as an empty box. The non-NULL value is converted to String
                ' when it is assigned to Text.
                txtNamaPerusahaan.Text = IIf(IsDBNull(Reader.GetValue(0)), "", Reader.GetValue(0))
                txtNPWP.Text = IIf(IsDBNull(Reader.GetValue(1)), "", Reader.GetValue(1))
                txtAlamat.Text = IIf(IsDBNull(Reader.GetValue(2)), "", Reader.GetValue(2))
                txtTlp.Text = IIf(IsDBNull(Reader.GetValue(3)), "", Reader.GetValue(3))
                txtPromo.Text = IIf(IsDBNull(Reader.GetValue(4)), "", Reader.GetValue(4))
            End If
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>Updates the row, or writes it when the table is still empty.</summary>
    Sub UPDATE_System()
        ' The values are saved trimmed. The UPDATE has no WHERE, so every row in System gets them.
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NamaPerusahaan", Trim(txtNamaPerusahaan.Text))
            .Parameters.AddWithValue("@NPWP", Trim(txtNPWP.Text))
            .Parameters.AddWithValue("@Alamat", Trim(txtAlamat.Text))
            .Parameters.AddWithValue("@Tlp", Trim(txtTlp.Text))
            .Parameters.AddWithValue("@Promo", Trim(txtPromo.Text))
            .CommandText = "UPDATE System SET NamaPerusahaan=@NamaPerusahaan,NPWP=@NPWP,Alamat=@Alamat,Tlp=@Tlp,Promo=@Promo"
            Try
                ' Zero rows affected means the table is empty. The same command, with its
                ' parameters still bound, then inserts the first row.
                If .ExecuteNonQuery() = 0 Then
                    .CommandText = "INSERT INTO System (NamaPerusahaan,NPWP,Alamat,Tlp,Promo) VALUES(@NamaPerusahaan,@NPWP,@Alamat,@Tlp,@Promo)"
                    .ExecuteNonQuery()
                End If
                ' Shown after either the update or the insert succeeds.
                MsgBox("Data Tersimpan", MsgBoxStyle.Information)
            Catch ex As Exception
                ' A failure shows here and is not rethrown, so btnSimpan_Click still goes on to
                ' refresh the main window.
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' The height is fitted, the style and theme applied, and then SELECT_System fills the boxes
    ''' before focus goes to the name.
    ''' </summary>
    Private Sub Vendors_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the window inside the space below the ribbon and above the status strip, less 30.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Styles outside 0 to 9 keep the designer back colour.
        If My.Settings.Style = 0 Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = 1 Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = 2 Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = 3 Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = 4 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 5 Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = 6 Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = 7 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 8 Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = 9 Then Me.BackColor = Color.White
        ' Theme names must match exactly. Any other name leaves the background image unchanged.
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

        SELECT_System()
        txtNamaPerusahaan.Select()
    End Sub

    ''' <summary>
    ''' Only the company name is required. NPWP, address, phone and promo may be saved empty.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        If Trim(txtNamaPerusahaan.Text) = "" Then
            MsgBox("Isi Nama Perusahaan.", MsgBoxStyle.Exclamation)
            txtNamaPerusahaan.Select()
            Exit Sub
        End If
        UPDATE_System()
        ' The main window shows the new name at once.
        MDI_Parent.GET_System()
        ' Runs after GET_System, so the footer gets whatever Naper holds once that call returns.
        MDI_Parent.FooterLicence.Text = Naper
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
