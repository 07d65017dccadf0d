' The form shows the program's saved preferences, lets the user edit them, and writes them back.
' On load, FIRST_LOAD calls SELECT_Settings, which fills each switch, combo box and text box from
' My.Settings. It uses SELECT_Lokasi and SELECT_Akun to pull location codes and cash accounts
' through the shared SQL_Conn into dataset fields declared outside this class. btnSave_Click
' checks the terminal ID, copies every control back into My.Settings, saves them, may change the
' default printer, and pushes part of the values into Public_Var and MDI_Parent. The other
' handlers fill path boxes from file dialogs, filter keystrokes in numeric boxes, and test a
' serial port.
Imports DevComponents.DotNetBar

Public Class Settings
    ''' <summary>
    ''' Set only by btnColor_Click, which also applies it to Me.BackColor. btnSave_Click stores
    ''' Me.BackColor, so the picked color is saved through the form, not through this field.
    ''' </summary>
    Public FormColor As Color
    ''' <summary>
    ''' A single dialog serves both btnOpen_Click and btnOpen3_Click, so each handler sets its own
    ''' filter and start folder before showing it.
    ''' </summary>
    Dim OpenFileDialog As New OpenFileDialog()
    Dim Nota, Nokun As String
    Dim Nakun As String
    Dim SaveFileDialog As New SaveFileDialog()
    ''' <summary>
    ''' Holds the result of the backup-folder check in btnOpen2_Click.
    ''' </summary>
    Dim CekDir As Boolean

    ''' <summary>
    ''' Puts focus on the business-type box and labels the save button before the values are loaded.
    ''' </summary>
    Sub FIRST_LOAD()
        Me.txtUsaha.Select()
        Me.btnSave.Text = "Simpan"
        SELECT_Settings()
    End Sub

    Sub SELECT_Settings()
        txtUsaha.Text = My.Settings.JenisUsaha
        SwitchJasa.Value = My.Settings.Usaha_Jasa

        SwitchPPN.Value = My.Settings.PPN

        SwitchCust_Based.Value = My.Settings.Customer_Based

        SwitchPrint.Value = My.Settings.Auto_Print

        SwitchPrice.Value = My.Settings.Auto_Price

        SwitchEmpty.Value = My.Settings.Sale_Empty_Stock

        With cboNota
            ' Each list is cleared before it is filled, so opening the form again does not
            ' duplicate the entries.
            .Items.Clear()
            .Items.Add("Small")
            .Items.Add("Medium")
            .Items.Add("Medium Small")
            .Text = My.Settings.Ukuran_Nota
        End With

        With cboFaktur
            .Items.Clear()
            .Items.Add("Medium")
            .Items.Add("Medium Small")
            .Text = My.Settings.Ukuran_Faktur
        End With


        ' Setting cboNota.Text above has already fired cboNota_TextChanged, which filled cboWidth
        ' with four sizes and forced "58". This block runs afterwards to rebuild the list with
        ' "58 Other" included and restore the saved width. Moving it above the cboNota block would
        ' lose the saved width.
        If cboNota.Text = "Small" Then
            With cboWidth
                .Visible = True
                .Items.Clear()
                .Items.Add("58")
                .Items.Add("58 Other")
                .Items.Add("76")
                .Items.Add("76 Epson")
                .Text = My.Settings.Width
            End With
            txtWidth.Visible = True
        Else
            cboWidth.Visible = False
            txtWidth.Visible = False
        End If

        SwitchQty.Value = My.Settings.Auto_Qty

        SwitchDisc.Value = My.Settings.Auto_Disc

        With cboDisc
            .Items.Clear()
            .Items.Add("Persen")
            .Items.Add("Rupiah")
            .Text = My.Settings.Standard_Disc
        End With

        cboStyle.Items.Clear()
        Dim n As Integer = 0
        ' Adds the eleven style numbers 0 through 10. When the saved Style matches one of them,
        ' setting Text selects it, and cboTheme_SelectedIndexChanged fills txtTheme.
        For n = 0 To 10
            cboStyle.Items.Add(n)
        Next
        cboStyle.Text = My.Settings.Style

        With cboLayout
            .Items.Clear()
            .Items.Add("Stretch")
            .Items.Add("Center")
            .Items.Add("Tile")
            .Text = My.Settings.Layout
        End With

        ' The query must run before binding, because the combo takes its rows from dsLokasi's
        ' MDT_Lokasi table.
        SELECT_Lokasi()
        With cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            ' Kode is both shown and stored, so the saved location is matched by its code text,
            ' and btnSave_Click reads it back from Text.
            .Text = My.Settings.Location
        End With

        txtDatasource.Text = My.Settings.Datasource

        txtRatio_HJ.Text = My.Settings.Ratio_HJ

        txtRatio_HG.Text = My.Settings.Ratio_HG

        txtMaxDisc.Text = My.Settings.MaxDisc

        txtBackup.Text = My.Settings.Backup
        txtBackImage.Text = My.Settings.BckImage

        ' Printer names must be in the lists before the saved names are assigned below.
        PopulateInstalledPrintersCombo()
        Me.cboPrinter.Text = My.Settings.Printer_Name
        Me.cboPrinter2.Text = My.Settings.Printer_Name2
        txtDrawCode.Text = My.Settings.DrawCode
        chkDrawer.Checked = My.Settings.Drawer
        SwitchPD.Value = My.Settings.PD
        txtPortName.Text = My.Settings.Port_Name
        SwitchFaster.Value = My.Settings.DBFaster

        SwitchUpdate.Value = My.Settings.Update_Harga
        SwitchMultiLocation.Value = My.Settings.MultiLocation
        txtTerminal.Text = My.Settings.Terminal_ID
        SwitchPopulateCombo.Value = My.Settings.PopulateCombo
        SwitchDouble.Value = My.Settings.Double_Print
        SwitchHPP.Value = My.Settings.HPP
        SwitchImage.Value = My.Settings.Image_On_Sales
        SwitchCSP.Value = My.Settings.Customer_Special_Price
        SwitchStock.Value = My.Settings.Show_Stock
        SwitchAutoUpdate.Value = My.Settings.AutoUpdate
        txtPPN_Val.Text = My.Settings.PPN_Val

        ' Runs last because it also binds and selects cboAkun, which needs the account rows it
        ' loads.
        SELECT_Akun()
    End Sub

    ''' <summary>
    ''' Opens the shared connection, fills dsLokasi under the table name MDT_Lokasi, and closes it
    ''' again. On any error it shows the message and closes the connection without rethrowing, so
    ''' SELECT_Settings goes on with whatever dsLokasi already holds.
    ''' </summary>
    Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlClient.SqlCommand
            cmdLokasi.Connection = SQL_Conn.Open
            cmdLokasi.CommandType = CommandType.Text
            cmdLokasi.CommandText = "Select * From Lokasi"
            daLokasi = New SqlClient.SqlDataAdapter(cmdLokasi)
            ' Clearing first empties the existing rows, so a reload replaces them instead of
            ' appending to them.
            dsLokasi.Clear()
            daLokasi.Fill(dsLokasi, "MDT_Lokasi")
            SQL_Conn.Close()
            dtLokasi = dsLokasi.Tables("MDT_Lokasi")

        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same load pattern as SELECT_Lokasi, but only accounts with CF=1. The combo binding after the
    ''' Try runs even when the query failed.
    ''' </summary>
    Sub SELECT_Akun()
        Try
            cmdAkun = New SqlClient.SqlCommand
            cmdAkun.Connection = SQL_Conn.Open
            cmdAkun.CommandType = CommandType.Text
            cmdAkun.CommandText = "Select * From Akun_Daftar Where CF=1"
            daAkun = New SqlClient.SqlDataAdapter(cmdAkun)
            dsAkun.Clear()
            daAkun.Fill(dsAkun, "MDT_Akun")
            SQL_Conn.Close()
            dtAkun = dsAkun.Tables("MDT_Akun")

        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try

        With cboAkun
            .DataSource = dsAkun.Tables("MDT_Akun")
            .DisplayMember = "NamaAkun"
            .ValueMember = "KodeAkun"
            ' The saved Kas is matched against KodeAkun, the value column, not against the shown
            ' NamaAkun. btnSave_Click reads SelectedValue back into Kas.
            .SelectedValue = My.Settings.Kas
        End With
    End Sub

    ''' <summary>
    ''' Adds every installed printer name to both printer lists, then "No Printer" as the last
    ''' entry. btnSave_Click looks for that entry to skip changing the default printer.
    ''' </summary>
    Private Sub PopulateInstalledPrintersCombo()
        Dim i As Integer
        Dim pkInstalledPrinters As String


        For i = 0 To Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            pkInstalledPrinters = Drawing.Printing.PrinterSettings.InstalledPrinters.Item(i)
            Me.cboPrinter.Items.Add(pkInstalledPrinters)
            Me.cboPrinter2.Items.Add(pkInstalledPrinters)
        Next
        Me.cboPrinter.Items.Add("No Printer")
        Me.cboPrinter2.Items.Add("No Printer")
    End Sub
    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Caps the height so the form fits between the parent's ribbon and status strip, with 30
        ' pixels to spare. For example, with a parent 800 high, a ribbon of 150 and a status strip
        ' of 22, the limit is 628, so a 650-high form shrinks to 628 and keeps its width.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        ' The saved style number drives the DotNetBar style manager, and each of the values 0 to 9
        ' below sets a fixed background color. Any other value leaves BackColor as it was.
        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        If My.Settings.Style = 0 Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If

        If My.Settings.Style = 1 Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If

        If My.Settings.Style = 2 Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If

        If My.Settings.Style = 3 Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If

        If My.Settings.Style = 4 Then
            Me.BackColor = Color.WhiteSmoke
        End If

        If My.Settings.Style = 5 Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If

        If My.Settings.Style = 6 Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If

        If My.Settings.Style = 7 Then
            Me.BackColor = Color.WhiteSmoke
        End If

        If My.Settings.Style = 8 Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = 9 Then
            Me.BackColor = Color.White
        End If


        ' Controls are filled only after the form is sized and styled.
        FIRST_LOAD()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The ID must be exactly two characters, for example "A1". "1" or "ABC" stops the save
        ' before any setting is written.
        If txtTerminal.Text.Length <> 2 Then
            MsgBox("Terminal ID Harus Terdiri dari 2 Angka,Huruf, atau Kombinasi Angka dan Huruf Sebagai ID Computer Anda", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' The current background is saved, whether it came from btnColor or from the style applied
        ' on load.
        My.Settings.FormColour = Me.BackColor
        My.Settings.JenisUsaha = txtUsaha.Text
        My.Settings.Usaha_Jasa = SwitchJasa.Value
        My.Settings.PPN = SwitchPPN.Value
        My.Settings.Customer_Based = SwitchCust_Based.Value
        My.Settings.Auto_Print = SwitchPrint.Value
        My.Settings.Ukuran_Nota = cboNota.Text
        My.Settings.Ukuran_Faktur = cboFaktur.Text
        My.Settings.Auto_Qty = SwitchQty.Value
        My.Settings.Auto_Disc = SwitchDisc.Value
        My.Settings.Standard_Disc = cboDisc.Text
        My.Settings.Datasource = txtDatasource.Text
        My.Settings.BckImage = txtBackImage.Text
        My.Settings.Layout = cboLayout.Text
        My.Settings.Auto_Price = SwitchPrice.Value
        ' The style is stored from the combo text. Settings_Load compares it with the numbers 0 to
        ' 9 on the next open.
        My.Settings.Style = cboStyle.Text
        My.Settings.Ratio_HJ = txtRatio_HJ.Text
        My.Settings.Ratio_HG = txtRatio_HG.Text
        My.Settings.MaxDisc = txtMaxDisc.Text
        My.Settings.Backup = txtBackup.Text
        ' The width is saved even when cboWidth is hidden because the receipt size is not Small.
        My.Settings.Width = cboWidth.Text
        My.Settings.Printer_Name = cboPrinter.Text
        My.Settings.Printer_Name2 = cboPrinter2.Text
        My.Settings.DrawCode = Me.txtDrawCode.Text
        My.Settings.Drawer = Me.chkDrawer.CheckState
        My.Settings.Sale_Empty_Stock = SwitchEmpty.Value
        My.Settings.PD = SwitchPD.Value
        My.Settings.Port_Name = txtPortName.Text
        My.Settings.DBFaster = SwitchFaster.Value
        My.Settings.Location = cboLocation.Text

        My.Settings.Update_Harga = SwitchUpdate.Value
        My.Settings.Kas = cboAkun.SelectedValue
        My.Settings.MultiLocation = SwitchMultiLocation.Value
        My.Settings.Terminal_ID = txtTerminal.Text
        My.Settings.PopulateCombo = SwitchPopulateCombo.Value
        My.Settings.Double_Print = SwitchDouble.Value
        My.Settings.HPP = SwitchHPP.Value
        My.Settings.Image_On_Sales = SwitchImage.Value
        My.Settings.Customer_Special_Price = SwitchCSP.Value
        My.Settings.Show_Stock = SwitchStock.Value
        My.Settings.AutoUpdate = SwitchAutoUpdate.Value
        My.Settings.PPN_Val = txtPPN_Val.Text

        ' Until Save is called, the assignments above live only in memory.
        My.Settings.Save()

        ' rundll32 with printui's /y /n makes the named printer the Windows default, in a
        ' minimized window. It is skipped for the "No Printer" entry.
        If cboPrinter.Text <> "No Printer" Then
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", cboPrinter.Text), AppWinStyle.MinimizedFocus)
        End If

        Msg = MsgBox("Perubahan Tersimpan", MsgBoxStyle.Information)
        ' Only this subset is copied into the shared Public_Var fields and MDI_Parent.Kas, so
        ' those values take effect in the running program without a restart.
        Public_Var.Usaha = My.Settings.JenisUsaha
        Public_Var.Customer_Based = My.Settings.Customer_Based
        Public_Var.Auto_Print = My.Settings.Auto_Print
        Public_Var.Size_Nota = My.Settings.Ukuran_Nota
        Public_Var.Auto_Qty = My.Settings.Auto_Qty
        Public_Var.Auto_Disc = My.Settings.Auto_Disc
        Public_Var.Def_Disc = My.Settings.Standard_Disc
        Public_Var.My_Image = My.Settings.BckImage
        Public_Var.Auto_Price = My.Settings.Auto_Price
        MDI_Parent.Kas = My.Settings.Kas

        ' Called after Public_Var.My_Image has received the new background image path.
        MDI_Parent.Change_Image()
    End Sub

    ''' <summary>
    ''' Opens a color picker with preset custom colors, starting at AliceBlue. Cancel leaves the
    ''' background unchanged, and a new color is kept only if Save is clicked afterwards.
    ''' </summary>
    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        Dim MyDialog As New ColorDialog()
        Dim ColorArray() As Integer = {&H88FF, &H99FF, &HBBB, &H999, &HCCFF, &HDDFF, &HEEFF, &HEEE}
        With MyDialog
            .CustomColors = ColorArray
            .Color = Color.AliceBlue
        End With


        If MyDialog.ShowDialog() = DialogResult.OK Then
            FormColor = MyDialog.Color
            Me.BackColor = FormColor
        End If
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' Starts browsing from the saved Datasource value. Concatenating empty strings does not
        ' change the path.
        OpenFileDialog.InitialDirectory = "" & My.Settings.Datasource & ""
        OpenFileDialog.Filter = "Microsoft Acess Database (*.mdb)|*.mdb"

        If OpenFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Me.txtDatasource.Text = OpenFileDialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Shows a fixed theme label for each style index from 0 to 9. cboStyle.Text is converted to a
    ''' number for each comparison.
    ''' </summary>
    Private Sub cboTheme_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStyle.SelectedIndexChanged
        If cboStyle.Text = 0 Then
            txtTheme.Text = "Office 2007 Blue"
        ElseIf cboStyle.Text = 1 Then
            txtTheme.Text = "Office 2007 Silver"
        ElseIf cboStyle.Text = 2 Then
            txtTheme.Text = "Office 2007 Black"
        ElseIf cboStyle.Text = 3 Then
            txtTheme.Text = "Office 2007 Vista Glass"
        ElseIf cboStyle.Text = 4 Then
            txtTheme.Text = "Office 2010 Silver"
        ElseIf cboStyle.Text = 5 Then
            txtTheme.Text = "Office 2010 Blue"
        ElseIf cboStyle.Text = 6 Then
            txtTheme.Text = "Office 2010 Black"
        ElseIf cboStyle.Text = 7 Then
            txtTheme.Text = "Windows 7 Blue"
        ElseIf cboStyle.Text = 8 Then
            txtTheme.Text = "Visual Studio 2010 Blue"
        ElseIf cboStyle.Text = 9 Then
            txtTheme.Text = "Metro"
        End If
    End Sub

    Private Sub txtRatio_HJ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRatio_HJ.KeyPress
        ' Keeps digits, the decimal point and backspace (code 8). Any other key is replaced with
        ' ChrW(0), which drops the character.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub txtRatio_HG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRatio_HG.KeyPress
        ' Same digit, decimal point and backspace filter as txtRatio_HJ.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub txtMaxDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxDisc.KeyPress
        ' Same digit, decimal point and backspace filter as txtRatio_HJ.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub btnOpen2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen2.Click
        'INIT Direktori
        CekDir = My.Computer.FileSystem.DirectoryExists("" & My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Apotek Backup") 'cek di dirktori 
        If CekDir = False Then
            My.Computer.FileSystem.CreateDirectory("" & My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Apotek Backup") 'Buat DIR
        End If

        SaveFileDialog.InitialDirectory = "" & My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Apotek Backup"
        SaveFileDialog.Filter = "Backup File (*.Bak)|*.Bak"
        ' Proposes a default file name. The dialog only picks a path for txtBackup; nothing is
        ' written to disk here.
        SaveFileDialog.FileName = "Apotek.Bak"
        If SaveFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Me.txtBackup.Text = SaveFileDialog.FileName
        End If
    End Sub


    Private Sub cboNota_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNota.TextChanged
        ' Choosing Small shows the width controls and resets the width to "58". Any other size
        ' hides them. A user who switches to Small therefore always starts from "58".
        If cboNota.Text = "Small" Then
            With cboWidth
                .Visible = True
                .Items.Clear()
                .Items.Add("58")
                .Items.Add("58 Other")
                .Items.Add("76")
                .Items.Add("76 Epson")
                .Text = "58"
            End With
            txtWidth.Visible = True
        Else
            cboWidth.Visible = False
            txtWidth.Visible = False
        End If
    End Sub

    Private Sub btnOpen3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen3.Click
        ' Reuses the shared dialog for the background image, starting in the Pictures folder with
        ' image-file filters.
        OpenFileDialog.InitialDirectory = "" & My.Computer.FileSystem.SpecialDirectories.MyPictures & ""
        OpenFileDialog.Filter = "Image File (*.jpg;*.jpeg;*.bmp;*.png)|*.jpg;*.jpeg;*.bmp;*.png"

        If OpenFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Me.txtBackImage.Text = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Try
            ' Opens the serial port named in txtPortName, sends a control character followed by a
            ' "TEST OK" line, and closes it. If anything fails, the message asks the user to pick
            ' an available port, and Finally closes the port if an error left it open.
            With SP
                .PortName = txtPortName.Text
                .Open()
                .Write(Chr(12))
                .WriteLine("TEST OK")
                .Close()
            End With
        Catch ex As Exception
            MsgBox(ex.Message & " Mohon Pilih COM Port yang Tersedia!, Silahkan Cek Device Manager!", MsgBoxStyle.Critical)
        Finally
            If SP.IsOpen Then SP.Close()
        End Try
    End Sub
End Class
