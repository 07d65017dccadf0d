' Maintains one item record through a single form: Enter keys walk the user from field to field,
' with defaults filled in and selling prices worked out from the cost along the way. The save
' button's caption chooses the action: "Simpan" inserts a new row and "Update" rewrites the row
' found by Kode_Awal. A successful save switches the caption to "Update", so the next save edits
' the same item. The form shares state with other routines through module-level values (SQL_Conn,
' HPP, Harga, Harga_G, Kode_Awal, strSQLInsertBarang, Status_Textbox and the Relation flags) that
' the called helpers read or set. Deleting is allowed only when every relation check reports zero.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class Barang
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Loads the item categories into dsJenis as table MDT_Jenis and binds both category combos to
    ''' it. When Usaha_Jasa is off, the row with KodeJenis 1000 is left out.
    ''' </summary>
    Sub Populate_Jenis()
        Try
            cmdJenis = New SqlCommand
            With cmdJenis
                ' The connection is closed straight after the fill, and again in the Catch, so a
                ' failed query does not leave it open.
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                If My.Settings.Usaha_Jasa = True Then
                    .CommandText = "Select * From Jenis"
                Else
                    .CommandText = "Select * From Jenis WHERE KodeJenis<>1000"
                End If
            End With
            daJenis = New SqlDataAdapter(cmdJenis)
            ' Clearing first stops a repeat call from appending the categories a second time,
            ' because Fill adds rows to a table that already holds them.
            dsJenis.Clear()
            daJenis.Fill(dsJenis, "MDT_Jenis")
            SQL_Conn.Close()

            dtJenis = dsJenis.Tables("MDT_Jenis")

            ' Both combos are bound to the same DataTable, so they share one binding position.
            ' Choosing a code moves the name combo to the matching row, and the reverse also
            ' holds. Text is blanked so no category looks selected at the start.
            With txtKodeJenis
                .DataSource = dsJenis.Tables("MDT_Jenis")
                .DisplayMember = "KodeJenis"
                .ValueMember = "KodeJenis"
                .Text = ""
            End With
            With txtNamaJenis
                .DataSource = dsJenis.Tables("MDT_Jenis")
                .DisplayMember = "NamaJenis"
                .ValueMember = "NamaJenis"
                .Text = ""
            End With
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Enter moves on only when a name has been typed; with an empty name the focus stays put.
    ''' </summary>
    Private Sub txtNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNama.KeyDown
        If e.KeyCode = Keys.Enter And txtNama.Text <> "" Then
            txtIndikasi.Select()
        End If
    End Sub
    ''' <summary>
    ''' Enter checks the typed category code through CEK_Jenis. F5 opens the category form as an MDI
    ''' child, tagged with Status "Input Barang".
    ''' </summary>
    Private Sub txtKodeJenis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeJenis.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call CEK_Jenis()
        End If
        If e.KeyCode = Keys.F5 Then
            With Jenis
                .MdiParent = MDI_Parent
                .Status = "Input Barang"
                .Show()
                .Focus()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the code combo's handler, but checks the category by name through CEK_Jenis2.
    ''' </summary>
    Private Sub NamaJenis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Call CEK_Jenis2()
        End If
        If e.KeyCode = Keys.F5 Then
            With Jenis
                .MdiParent = MDI_Parent
                .Status = "Input Barang"
                .Show()
                .Focus()
            End With
        End If
    End Sub
    ''' <summary>
    ''' An empty Satuan_G is set to 0 here because txtHarga_KeyDown later runs CDbl on it, and CDbl
    ''' of an empty string throws.
    ''' </summary>
    Private Sub txtSatuan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSatuan.KeyDown
        If e.KeyCode = Keys.Enter And txtSatuan.Text <> "" Then
            If txtSatuan_G.Text = "" Then
                txtSatuan_G.Text = 0
            End If
            txtSatuan_G.Select()
        End If
    End Sub
    ''' <summary>
    ''' When the cost field is disabled, the cursor skips it and goes straight to the retail price.
    ''' </summary>
    Private Sub txtSatuan_G_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSatuan_G.KeyDown
        If e.KeyCode = Keys.Enter And txtSatuan_G.Text <> "" Then
            If txtHPP.Enabled = True Then
                txtHPP.Select()
            Else
                txtHarga.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works out the retail price from the cost: HPP × Ratio_HJ, also times PPN_Val when PPN is on.
    ''' For example, with PPN off, a cost of 10000 and a ratio of 1.25 give 12500. CInt rounds to a
    ''' whole number, and the cost is then shown with thousand separators.
    ''' </summary>
    Private Sub txtHPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHPP.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtHPP.Text = "" Then
                txtHPP.Text = 0
            End If
            ' HPP is read before the cost text is reformatted, so it gets the raw typed number.
            HPP = txtHPP.Text
            If My.Settings.PPN = True Then
                Harga = HPP * PPN_Val * My.Settings.Ratio_HJ
            Else
                Harga = HPP * My.Settings.Ratio_HJ
            End If
            txtHarga.Text = CInt(Harga)
            txtHPP.Text = Format(CDec(txtHPP.Text), "###,##0")
            txtHarga.Select()
        End If
    End Sub
    ''' <summary>
    ''' Only the incl-PPN field is formatted here; the price is still worked out from txtHPP. The
    ''' price is rewritten only while the caption is "Simpan", so pressing Enter here on an existing
    ''' item keeps its stored price.
    ''' </summary>
    Private Sub txtHPPIncl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHPPIncl.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtHPPIncl.Text = "" Then
                txtHPPIncl.Text = 0
            End If
            txtHPPIncl.Text = Format(CDec(txtHPPIncl.Text), "###,##0")
            HPP = txtHPP.Text

            If btnSimpan.Text = "Simpan" Then
                If My.Settings.PPN = True Then
                    Harga = HPP * PPN_Val * My.Settings.Ratio_HJ
                Else
                    Harga = HPP * My.Settings.Ratio_HJ
                End If
                txtHarga.Text = CInt(Harga)
            End If
            txtHarga.Select()
        End If
    End Sub
    ''' <summary>
    ''' When the special price is empty or "0", the wholesale price is copied into it. This happens
    ''' before formatting, so the copy is the unformatted number. The Right arrow jumps to the
    ''' wholesale margin field.
    ''' </summary>
    Private Sub txtHarga_G_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHarga_G.KeyDown
        If e.KeyCode = Keys.Enter And txtHarga_G.Text <> "" Then
            If txtHarga_GS.Text = "" Or txtHarga_GS.Text = "0" Then
                txtHarga_GS.Text = txtHarga_G.Text
            End If
            txtHarga_G.Text = Format(CDec(txtHarga_G.Text), "###,##0")
            txtHarga_GS.Select()
        ElseIf e.KeyCode = Keys.Right Then
            txtMarginHG.Select()
        End If
    End Sub
    ''' <summary>
    ''' Formats the special price and puts 0 in an empty discount, so the later save has a value to
    ''' read.
    ''' </summary>
    Private Sub txtHarga_GS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHarga_GS.KeyDown
        If e.KeyCode = Keys.Enter And txtHarga_GS.Text <> "" Then
            txtHarga_GS.Text = Format(CDec(txtHarga_GS.Text), "###,##0")

            If txtDisc.Text = "" Then
                txtDisc.Text = 0
            End If

            txtDisc.Select()
        ElseIf e.KeyCode = Keys.Right Then
            txtMarginHGS.Select()
        End If
    End Sub
    ''' <summary>
    ''' Formats the retail price and then fills the wholesale price. When Satuan_G is 0, the
    ''' wholesale price simply copies the retail price. Otherwise it is HPP × Ratio_HG, times
    ''' PPN_Val when PPN is on; for example, a cost of 10000 and a ratio of 1.1 with PPN off give
    ''' 11000. The Right arrow opens the retail margin field.
    ''' </summary>
    Private Sub txtHarga_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHarga.KeyDown
        If e.KeyCode = Keys.Enter And txtHarga.Text <> "" Then
            txtHarga.Text = Format(CDec(txtHarga.Text), "###,##0")
            If CDbl(txtSatuan_G.Text) = 0 Then
                txtHarga_G.Text = txtHarga.Text
                txtHarga_G.Select()
            Else
                HPP = txtHPP.Text
                If My.Settings.PPN = True Then
                    Harga_G = HPP * PPN_Val * My.Settings.Ratio_HG
                Else
                    Harga_G = HPP * My.Settings.Ratio_HG
                End If
                txtHarga_G.Text = CInt(Harga_G)
            End If
            txtHarga_G.Select()
        ElseIf e.KeyCode = Keys.Right Then
            txtMarginH.Select()
        End If
    End Sub
    ''' <summary>
    ''' Puts 0 in an empty minimum stock before moving the cursor there.
    ''' </summary>
    Private Sub txtDisc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisc.KeyDown
        If e.KeyCode = Keys.Enter And txtDisc.Text <> "" Then
            If txtMinimum.Text = "" Then
                txtMinimum.Text = 0
            End If
            txtMinimum.Select()
        End If
    End Sub
    ''' <summary>
    ''' Runs only when a new code differs from the current one. A parameterized lookup checks
    ''' whether that code already exists. If it does, a warning is shown and the focus stays here,
    ''' so a duplicate code cannot move on to the name. The Finally block closes the connection
    ''' whether or not the lookup succeeds.
    ''' </summary>
    Private Sub txtKodeBaru_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBaru.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim cmdCEK As SqlCommand
            If txtKodeBaru.Text <> txtKodeBrg.Text Then
                cmdCEK = New SqlCommand
                With cmdCEK
                    .Connection = SQL_Conn.Open
                    .CommandText = "Select * From Barang Where Kode=@Kode"
                    .Parameters.AddWithValue("@Kode", txtKodeBaru.Text)
                End With
                Try
                    Reader = cmdCEK.ExecuteReader
                    If Reader.HasRows = True Then
                        MsgBox("Kode Barang " & txtKodeBaru.Text & " Sudah Ada, Masukkan Kode Lain!", MsgBoxStyle.Critical)
                    Else
                        txtNama.Select()
                    End If
                    Reader.Close()
                Catch ex As Exception
                    MsgBox("Program Error" & ex.Message)
                Finally
                    SQL_Conn.Close()
                End Try
            Else
                txtNama.Select()
            End If
        End If
    End Sub
    Private Sub txtMinimum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMinimum.KeyDown
        If e.KeyCode = Keys.Enter And txtMinimum.Text <> "" Then
            If txtMinimum.Text = "" Then
                txtMinimum.Text = 0
            End If
            txtConsignor.Select()
        End If
    End Sub
    ''' <summary>
    ''' A blank consignor or "-" becomes "000" with the name "None", and the save button is enabled.
    ''' Any other value is checked by CEK_Consignor. F5 opens the supplier search, tagged with
    ''' "Input Barang".
    ''' </summary>
    Private Sub txtConsignor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConsignor.KeyDown
        If e.KeyCode = Keys.Enter And txtConsignor.Text <> "" And txtConsignor.Text <> "-" Then
            Call CEK_Consignor()
        ElseIf e.KeyCode = Keys.Enter And txtConsignor.Text = "" Then
            txtConsignor.Text = "000"
            txtConsignorName.Text = "None"
            txtStock_A.Select()
            btnSimpan.Enabled = True
        ElseIf e.KeyCode = Keys.Enter And txtConsignor.Text = "-" Then
            txtConsignor.Text = "000"
            txtConsignorName.Text = "None"
            txtStock_A.Select()
            btnSimpan.Enabled = True
        ElseIf e.KeyCode = Keys.f5 Then
            With Find_Supplier
                .MdiParent = MDI_Parent
                .Status = "Input Barang"
                .Show()
                .Focus()
            End With
        End If
    End Sub
    ''' <summary>
    ''' The form height is capped at the MDI parent's height minus the ribbon, the status strip and
    ''' 30 pixels. For example, a parent of 800, a ribbon of 150 and a strip of 25 allow at most
    ''' 595.
    ''' </summary>
    Private Sub Input_Barang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Size.Height > (MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30) Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        DevComponents.DotNetBar.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each Style index from 0 to 9 sets a background colour. Any other value keeps the
        ' designer's colour.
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
        'Theme
        If My.Settings.Theme = "Silver" Then
            ' A Theme value that matches none of these names leaves the current background image
            ' in place.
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

        ' The labels name PPN only when it is enabled. With PPN off, the incl-PPN field and its
        ' label are hidden.
        If My.Settings.PPN = True Then
            lblHarga.Text = "Harga + PPN"
            lblHGrosir.Text = "H Grosir + PPN"
            lblGrosirS.Text = "H Special + PPN"
        Else
            lblHarga.Text = "Harga"
            lblHGrosir.Text = "Harga Grosir/Member"
            lblGrosirS.Text = "Harga Grosir Special"
            lblInclPPN.Visible = False
            txtHPPIncl.Visible = False
        End If
        'Barcode
        With cboBarcode
            ' The list is cleared before filling so it cannot hold duplicates; 5 is the default
            ' choice.
            .Items.Clear()
            .Items.Add("1-1")
            .Items.Add("1-2")
            .Items.Add("1-3")
            .Items.Add("1-4")
            .Items.Add("1-5")
            .Items.Add("5")
            .Items.Add("10")
            .Items.Add("15")
            .Items.Add("20")
            .Items.Add("25")
            .Items.Add("30")
            .Items.Add("35")
            .Items.Add("40")
            .Text = "5"
        End With
        'Combo Lokasi
        Call SELECT_Lokasi()
        ' SELECT_Lokasi fills dsLokasi first, and only then is the combo bound to MDT_Lokasi. It
        ' starts on the saved location.
        With cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            .Text = My.Settings.Location
        End With
        ' FIRST_LOAD runs after all bindings are in place. Single-location setups then get the
        ' location combo locked.
        Call FIRST_LOAD()
        If My.Settings.MultiLocation = False Then cboLocation.Enabled = False
    End Sub
    ''' <summary>
    ''' Enter with an empty code does nothing. Otherwise CEK_Barang looks the code up. F5 reuses the
    ''' search button through PerformClick.
    ''' </summary>
    Private Sub txtKodeBrg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtKodeBrg.Text = "" Then Exit Sub
            Call CEK_Barang()
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub
    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        Call CLEAR_TEXT()
        Call FIRST_LOAD()
    End Sub
    ''' <summary>
    ''' CEK_Textbox sets Status_Textbox, and only "OK" allows a save. The INSERT and UPDATE texts
    ''' use the same parameter names, so INSERT_Barang can bind either one from the shared
    ''' strSQLInsertBarang.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Call CEK_Textbox()
        If Status_Textbox = "OK" Then
            'save 
            If btnSimpan.Text = "Simpan" Then
                strSQLInsertBarang = "INSERT INTO Barang(Kode,Nama,Indikasi,Jenis,Satuan,Satuan_G,HPP,Harga_G,Harga,Stock_A,Disc,Status,Stock_Minimum,Consignor,Stocked,BKP,Gambar,Harga_GS)VALUES (@Kode,@Nama,@Indikasi,@Jenis,@Satuan,@Satuan_G,@HPP,@Harga_G,@Harga,@Stock_A,@Disc,@Status,@Stock_Minimum,@Consignor,@Stocked,@BKP,@Gambar,@Harga_GS)"
                Call INSERT_Barang()
                Call UPDATE_Stock_Awal()
                ' When the form was opened from a purchase, the saved code is handed back to
                ' Purchase for its own lookup, and this form closes instead of showing a message.
                If Form_Status <> "From Purchase" Then
                    MsgBox("Data Tersimpan", MsgBoxStyle.Information)
                Else
                    With Purchase
                        .txtKodeBarang.Text = txtKodeBrg.Text
                        .CEK_Barang()
                    End With
                    Me.Close()
                End If
                'Update 
            ElseIf btnSimpan.Text = "Update" Then
                ' The row is found by Kode_Awal, the code held before any change, so a new Kode
                ' can be written into the same row. Single quotes are doubled to keep the literal
                ' intact; for example, A'1 becomes A''1.
                strSQLInsertBarang = "UPDATE Barang SET Kode=@Kode,Nama=@Nama,Indikasi=@Indikasi,Jenis=@Jenis,Satuan=@Satuan,Satuan_G=@Satuan_G,HPP=@HPP,Harga_G=@Harga_G,Harga=@Harga,Stock_A=@Stock_A,Disc=@Disc,Status=@Status, Stock_Minimum=@Stock_Minimum, Consignor=@Consignor,Stocked=@Stocked,BKP=@BKP,Gambar=@Gambar,Harga_GS=@Harga_GS WHERE Kode='" & Replace(Kode_Awal, "'", "''") & "'"
                Call INSERT_Barang()
                Call UPDATE_Stock_Awal()
                ' UPDATE_Transaksi runs only when a new code has been typed.
                If txtKodeBaru.Text <> "" Then Call UPDATE_Transaksi()
                If Form_Status <> "From Purchase" Then
                    MsgBox("Data Terupdate", MsgBoxStyle.Information)
                Else
                    With Purchase
                        ' When a new code was given, it is the one passed back to Purchase.
                        .txtKodeBarang.Text = If(txtKodeBaru.Text <> "", txtKodeBaru.Text, txtKodeBrg.Text)
                        .CEK_Barang()
                    End With
                    Me.Close()
                End If
            End If
            ' After either save, the form is in edit mode: the code is locked, delete is enabled
            ' and the caption reads "Update".
            txtKodeBrg.Enabled = False
            btnHapus.Enabled = True
            btnSimpan.Text = "Update"
            btnSimpan.Enabled = True
        Else
            MsgBox("Tidak Bisa Menyimpan. Data yang anda masukkan tidak lengkap. Mohon Periksa kembali.", MsgBoxStyle.Critical)
        End If
    End Sub
    ''' <summary>
    ''' The current code is kept in Kode_Awal before the new-code field is shown, so the UPDATE's
    ''' WHERE clause still finds the old row.
    ''' </summary>
    Private Sub btnChange_Code_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange_Code.Click
        Kode_Awal = txtKodeBrg.Text
        lblKodeBaru.Visible = True
        txtKodeBaru.Visible = True
        txtKodeBaru.Select()
    End Sub
    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The six checks set the Relation values, and the sum of their CInt values must be 0 before
    ''' anything is deleted. Any non-zero total blocks the delete and tells the user to deactivate
    ''' the item instead. After a delete, the item, its opening stock and its CSP rows are removed,
    ''' and the form is reset.
    ''' </summary>
    Private Sub btnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHapus.Click
        Call CEK_Jual()
        Call Cek_Beli()
        Call CEK_Retur_Jual()
        Call CEK_Retur_Beli()
        Call CEK_Penyesuaian_Stock()
        Call CEK_Perubahan_HPP()
        Dim total As Integer
        total = CInt(RelationJual) + CInt(RelationBeli) + CInt(RelationPenyesuaianStok) + CInt(RelationPerubahanHPP) + CInt(RelationReturBeli) + CInt(RelationReturJual)
        If total = 0 Then
            Call DELETE_Barang()
            Call DELETE_Stock_Awal()
            Call DELETE_CSP()
            Call CLEAR_TEXT()
            Call FIRST_LOAD()
        Else
            MsgBox("Data Tidak Dapat Dihapus. Barang dengan Kode " & txtKodeBrg.Text & " " & txtNama.Text & ". Masih terkait Dengan Transaksi Lain. Untuk menonaktifkan Barang ini, Mohon Hilangkan Tanda Centang pada Status Aktif", MsgBoxStyle.Critical)
        End If
    End Sub
    ''' <summary>
    ''' Opens the cost-based profit report for the current item and runs its item and stock lookups
    ''' once it is shown.
    ''' </summary>
    Private Sub btnHPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHPP.Click
        With LR_By_HPP
            .MdiParent = MDI_Parent
            .Status_LR_HPP = "Input Barang"
            .txtKodeBarang.Text = txtKodeBrg.Text
            .Show()
            .CEK_Barang()
            .CEK_Stock()
        End With
    End Sub
    ''' <summary>
    ''' An empty quantity defaults to 5. A code longer than 8 characters only triggers a warning;
    ''' the barcode form still opens with the code assigned to a.
    ''' </summary>
    Private Sub btnBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarcode.Click
        If cboBarcode.Text = "" Then cboBarcode.Text = 5
        If Len(txtKodeBrg.Text) > 8 Then
            MsgBox("Kode Barang Melebihi 8 Digit, Besar Kemungkinan Barcode Tidak Dapat Dibaca Oleh Barcode Scanner", MsgBoxStyle.Exclamation)
        End If
        With Barcode
            .MdiParent = MDI_Parent
            .BarcodeStatus = "Single"
            .a = txtKodeBrg.Text
            .Show()
            .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Allows only digits, "." and backspace (code 8). Any other key is blanked so it is not typed;
    ''' for example, "5" goes through and "a" is dropped.
    ''' </summary>
    Private Sub txtKodeJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKodeJenis.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Uses the same digit filter as the category code.
    ''' </summary>
    Private Sub txtSatuan_G_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSatuan_G.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Uses the same digit filter, so the cost text stays numeric for the CDec in txtHPP_KeyDown.
    ''' </summary>
    Private Sub txtHPP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHPP.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub
End Class
