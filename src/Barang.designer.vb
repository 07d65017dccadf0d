Partial Class Barang
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Barang))
        Me.GroupBox = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtIndikasi = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblInclPPN = New System.Windows.Forms.Label
        Me.txtMarginHGS = New System.Windows.Forms.TextBox
        Me.txtHPPIncl = New System.Windows.Forms.TextBox
        Me.txtMarginHG = New System.Windows.Forms.TextBox
        Me.txtHarga_GS = New System.Windows.Forms.TextBox
        Me.txtMarginH = New System.Windows.Forms.TextBox
        Me.lblGrosirS = New System.Windows.Forms.Label
        Me.btnImport = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnJenis = New System.Windows.Forms.Button
        Me.txtNamaJenis = New System.Windows.Forms.ComboBox
        Me.txtKodeJenis = New System.Windows.Forms.ComboBox
        Me.LblLokasiGambar = New System.Windows.Forms.Label
        Me.HapusGambarBtn = New System.Windows.Forms.Button
        Me.AmbilGambarBtn = New System.Windows.Forms.Button
        Me.PicGambar = New System.Windows.Forms.PictureBox
        Me.chkBKP = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnDeleted = New System.Windows.Forms.Button
        Me.btnBaru = New System.Windows.Forms.Button
        Me.btnUpdateStock = New System.Windows.Forms.Button
        Me.txtStock_A = New System.Windows.Forms.TextBox
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnRemoveDuplicate = New System.Windows.Forms.Button
        Me.btnCari = New System.Windows.Forms.Button
        Me.cboBarcode = New System.Windows.Forms.ComboBox
        Me.btnAllBarcode = New System.Windows.Forms.Button
        Me.chkStocked = New System.Windows.Forms.CheckBox
        Me.txtConsignorName = New System.Windows.Forms.TextBox
        Me.txtConsignor = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtMinimum = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDisc = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnBarcode = New System.Windows.Forms.Button
        Me.btnTutup = New System.Windows.Forms.Button
        Me.btnBatal = New System.Windows.Forms.Button
        Me.txtStock = New System.Windows.Forms.TextBox
        Me.btnHapus = New System.Windows.Forms.Button
        Me.btnSimpan = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnHPP = New System.Windows.Forms.Button
        Me.chkStatus = New System.Windows.Forms.CheckBox
        Me.lblKodeBaru = New System.Windows.Forms.Label
        Me.txtKodeBaru = New System.Windows.Forms.TextBox
        Me.btnChange_Code = New System.Windows.Forms.Button
        Me.txtHarga = New System.Windows.Forms.TextBox
        Me.lblHarga = New System.Windows.Forms.Label
        Me.txtHarga_G = New System.Windows.Forms.TextBox
        Me.lblHGrosir = New System.Windows.Forms.Label
        Me.txtHPP = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtSatuan_G = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSatuan = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtNama = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtKodeBrg = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.OFDAmbil_Gambar = New System.Windows.Forms.OpenFileDialog
        Me.ExportFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.CSVFile = New System.Windows.Forms.SaveFileDialog
        Me.ContextMenuExport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExportToCSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuImport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImportFromCSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportFromExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox.SuspendLayout()
        CType(Me.PicGambar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuExport.SuspendLayout()
        Me.ContextMenuImport.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox
        '
        Me.GroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox.Controls.Add(Me.Label16)
        Me.GroupBox.Controls.Add(Me.txtIndikasi)
        Me.GroupBox.Controls.Add(Me.Label15)
        Me.GroupBox.Controls.Add(Me.Label11)
        Me.GroupBox.Controls.Add(Me.Label17)
        Me.GroupBox.Controls.Add(Me.lblInclPPN)
        Me.GroupBox.Controls.Add(Me.txtMarginHGS)
        Me.GroupBox.Controls.Add(Me.txtHPPIncl)
        Me.GroupBox.Controls.Add(Me.txtMarginHG)
        Me.GroupBox.Controls.Add(Me.txtHarga_GS)
        Me.GroupBox.Controls.Add(Me.txtMarginH)
        Me.GroupBox.Controls.Add(Me.lblGrosirS)
        Me.GroupBox.Controls.Add(Me.btnImport)
        Me.GroupBox.Controls.Add(Me.btnExport)
        Me.GroupBox.Controls.Add(Me.btnJenis)
        Me.GroupBox.Controls.Add(Me.txtNamaJenis)
        Me.GroupBox.Controls.Add(Me.txtKodeJenis)
        Me.GroupBox.Controls.Add(Me.LblLokasiGambar)
        Me.GroupBox.Controls.Add(Me.HapusGambarBtn)
        Me.GroupBox.Controls.Add(Me.AmbilGambarBtn)
        Me.GroupBox.Controls.Add(Me.PicGambar)
        Me.GroupBox.Controls.Add(Me.chkBKP)
        Me.GroupBox.Controls.Add(Me.Label2)
        Me.GroupBox.Controls.Add(Me.btnDeleted)
        Me.GroupBox.Controls.Add(Me.btnBaru)
        Me.GroupBox.Controls.Add(Me.btnUpdateStock)
        Me.GroupBox.Controls.Add(Me.txtStock_A)
        Me.GroupBox.Controls.Add(Me.cboLocation)
        Me.GroupBox.Controls.Add(Me.Label1)
        Me.GroupBox.Controls.Add(Me.btnRemoveDuplicate)
        Me.GroupBox.Controls.Add(Me.btnCari)
        Me.GroupBox.Controls.Add(Me.cboBarcode)
        Me.GroupBox.Controls.Add(Me.btnAllBarcode)
        Me.GroupBox.Controls.Add(Me.chkStocked)
        Me.GroupBox.Controls.Add(Me.txtConsignorName)
        Me.GroupBox.Controls.Add(Me.txtConsignor)
        Me.GroupBox.Controls.Add(Me.Label10)
        Me.GroupBox.Controls.Add(Me.txtMinimum)
        Me.GroupBox.Controls.Add(Me.Label9)
        Me.GroupBox.Controls.Add(Me.Label14)
        Me.GroupBox.Controls.Add(Me.txtDisc)
        Me.GroupBox.Controls.Add(Me.Label13)
        Me.GroupBox.Controls.Add(Me.btnBarcode)
        Me.GroupBox.Controls.Add(Me.btnTutup)
        Me.GroupBox.Controls.Add(Me.btnBatal)
        Me.GroupBox.Controls.Add(Me.txtStock)
        Me.GroupBox.Controls.Add(Me.btnHapus)
        Me.GroupBox.Controls.Add(Me.btnSimpan)
        Me.GroupBox.Controls.Add(Me.Label12)
        Me.GroupBox.Controls.Add(Me.btnHPP)
        Me.GroupBox.Controls.Add(Me.chkStatus)
        Me.GroupBox.Controls.Add(Me.lblKodeBaru)
        Me.GroupBox.Controls.Add(Me.txtKodeBaru)
        Me.GroupBox.Controls.Add(Me.btnChange_Code)
        Me.GroupBox.Controls.Add(Me.txtHarga)
        Me.GroupBox.Controls.Add(Me.lblHarga)
        Me.GroupBox.Controls.Add(Me.txtHarga_G)
        Me.GroupBox.Controls.Add(Me.lblHGrosir)
        Me.GroupBox.Controls.Add(Me.txtHPP)
        Me.GroupBox.Controls.Add(Me.Label8)
        Me.GroupBox.Controls.Add(Me.txtSatuan_G)
        Me.GroupBox.Controls.Add(Me.Label7)
        Me.GroupBox.Controls.Add(Me.txtSatuan)
        Me.GroupBox.Controls.Add(Me.Label6)
        Me.GroupBox.Controls.Add(Me.Label5)
        Me.GroupBox.Controls.Add(Me.txtNama)
        Me.GroupBox.Controls.Add(Me.Label4)
        Me.GroupBox.Controls.Add(Me.txtKodeBrg)
        Me.GroupBox.Controls.Add(Me.Label3)
        Me.GroupBox.Location = New System.Drawing.Point(6, 12)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(997, 447)
        Me.GroupBox.TabIndex = 33
        Me.GroupBox.TabStop = False
        Me.GroupBox.Text = "Informasi Dasar"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(899, 108)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 17)
        Me.Label16.TabIndex = 286
        Me.Label16.Text = "% Dari HPP"
        '
        'txtIndikasi
        '
        Me.txtIndikasi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIndikasi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndikasi.Location = New System.Drawing.Point(109, 81)
        Me.txtIndikasi.Name = "txtIndikasi"
        Me.txtIndikasi.Size = New System.Drawing.Size(442, 25)
        Me.txtIndikasi.TabIndex = 270
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(899, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(74, 17)
        Me.Label15.TabIndex = 285
        Me.Label15.Text = "% Dari HPP"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(9, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(95, 17)
        Me.Label11.TabIndex = 269
        Me.Label11.Text = "Indikasi/B. Aktif"
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(899, 46)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(74, 17)
        Me.Label17.TabIndex = 284
        Me.Label17.Text = "% Dari HPP"
        '
        'lblInclPPN
        '
        Me.lblInclPPN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInclPPN.AutoSize = True
        Me.lblInclPPN.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInclPPN.Location = New System.Drawing.Point(820, 17)
        Me.lblInclPPN.Name = "lblInclPPN"
        Me.lblInclPPN.Size = New System.Drawing.Size(55, 17)
        Me.lblInclPPN.TabIndex = 268
        Me.lblInclPPN.Text = "Incl PPN"
        '
        'txtMarginHGS
        '
        Me.txtMarginHGS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMarginHGS.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarginHGS.Location = New System.Drawing.Point(823, 107)
        Me.txtMarginHGS.Name = "txtMarginHGS"
        Me.txtMarginHGS.Size = New System.Drawing.Size(68, 25)
        Me.txtMarginHGS.TabIndex = 283
        Me.txtMarginHGS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHPPIncl
        '
        Me.txtHPPIncl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHPPIncl.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHPPIncl.Location = New System.Drawing.Point(880, 14)
        Me.txtHPPIncl.Name = "txtHPPIncl"
        Me.txtHPPIncl.Size = New System.Drawing.Size(93, 25)
        Me.txtHPPIncl.TabIndex = 267
        Me.txtHPPIncl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMarginHG
        '
        Me.txtMarginHG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMarginHG.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarginHG.Location = New System.Drawing.Point(823, 74)
        Me.txtMarginHG.Name = "txtMarginHG"
        Me.txtMarginHG.Size = New System.Drawing.Size(68, 25)
        Me.txtMarginHG.TabIndex = 282
        Me.txtMarginHG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHarga_GS
        '
        Me.txtHarga_GS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHarga_GS.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHarga_GS.Location = New System.Drawing.Point(724, 107)
        Me.txtHarga_GS.Name = "txtHarga_GS"
        Me.txtHarga_GS.Size = New System.Drawing.Size(93, 25)
        Me.txtHarga_GS.TabIndex = 266
        Me.txtHarga_GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMarginH
        '
        Me.txtMarginH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMarginH.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarginH.Location = New System.Drawing.Point(823, 44)
        Me.txtMarginH.Name = "txtMarginH"
        Me.txtMarginH.Size = New System.Drawing.Size(68, 25)
        Me.txtMarginH.TabIndex = 281
        Me.txtMarginH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGrosirS
        '
        Me.lblGrosirS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGrosirS.AutoSize = True
        Me.lblGrosirS.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrosirS.Location = New System.Drawing.Point(570, 108)
        Me.lblGrosirS.Name = "lblGrosirS"
        Me.lblGrosirS.Size = New System.Drawing.Size(129, 17)
        Me.lblGrosirS.TabIndex = 265
        Me.lblGrosirS.Text = "Harga Grosir Special"
        '
        'btnImport
        '
        Me.btnImport.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.Image = CType(resources.GetObject("btnImport.Image"), System.Drawing.Image)
        Me.btnImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImport.Location = New System.Drawing.Point(446, 384)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(130, 54)
        Me.btnImport.TabIndex = 264
        Me.btnImport.Text = "Import Barang"
        Me.btnImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.Location = New System.Drawing.Point(446, 328)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(130, 50)
        Me.btnExport.TabIndex = 263
        Me.btnExport.Text = "Export Barang"
        Me.btnExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnJenis
        '
        Me.btnJenis.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJenis.Location = New System.Drawing.Point(446, 112)
        Me.btnJenis.Name = "btnJenis"
        Me.btnJenis.Size = New System.Drawing.Size(105, 25)
        Me.btnJenis.TabIndex = 262
        Me.btnJenis.Text = "+ Tambah Jenis"
        Me.btnJenis.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnJenis.UseVisualStyleBackColor = True
        '
        'txtNamaJenis
        '
        Me.txtNamaJenis.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNamaJenis.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtNamaJenis.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNamaJenis.FormattingEnabled = True
        Me.txtNamaJenis.Location = New System.Drawing.Point(223, 112)
        Me.txtNamaJenis.Name = "txtNamaJenis"
        Me.txtNamaJenis.Size = New System.Drawing.Size(217, 25)
        Me.txtNamaJenis.TabIndex = 261
        '
        'txtKodeJenis
        '
        Me.txtKodeJenis.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtKodeJenis.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtKodeJenis.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtKodeJenis.FormattingEnabled = True
        Me.txtKodeJenis.Location = New System.Drawing.Point(109, 112)
        Me.txtKodeJenis.Name = "txtKodeJenis"
        Me.txtKodeJenis.Size = New System.Drawing.Size(108, 25)
        Me.txtKodeJenis.TabIndex = 260
        '
        'LblLokasiGambar
        '
        Me.LblLokasiGambar.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLokasiGambar.Location = New System.Drawing.Point(303, 292)
        Me.LblLokasiGambar.Name = "LblLokasiGambar"
        Me.LblLokasiGambar.Size = New System.Drawing.Size(122, 27)
        Me.LblLokasiGambar.TabIndex = 259
        Me.LblLokasiGambar.Visible = False
        '
        'HapusGambarBtn
        '
        Me.HapusGambarBtn.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HapusGambarBtn.Location = New System.Drawing.Point(294, 239)
        Me.HapusGambarBtn.Name = "HapusGambarBtn"
        Me.HapusGambarBtn.Size = New System.Drawing.Size(119, 28)
        Me.HapusGambarBtn.TabIndex = 258
        Me.HapusGambarBtn.Text = "- Hapus Gambar"
        Me.HapusGambarBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.HapusGambarBtn.UseVisualStyleBackColor = True
        '
        'AmbilGambarBtn
        '
        Me.AmbilGambarBtn.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AmbilGambarBtn.Location = New System.Drawing.Point(294, 203)
        Me.AmbilGambarBtn.Name = "AmbilGambarBtn"
        Me.AmbilGambarBtn.Size = New System.Drawing.Size(119, 30)
        Me.AmbilGambarBtn.TabIndex = 257
        Me.AmbilGambarBtn.Text = "+ Tambah Gambar"
        Me.AmbilGambarBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AmbilGambarBtn.UseVisualStyleBackColor = True
        '
        'PicGambar
        '
        Me.PicGambar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicGambar.Location = New System.Drawing.Point(109, 203)
        Me.PicGambar.Name = "PicGambar"
        Me.PicGambar.Size = New System.Drawing.Size(167, 116)
        Me.PicGambar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicGambar.TabIndex = 256
        Me.PicGambar.TabStop = False
        '
        'chkBKP
        '
        Me.chkBKP.AutoSize = True
        Me.chkBKP.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBKP.Location = New System.Drawing.Point(726, 408)
        Me.chkBKP.Name = "chkBKP"
        Me.chkBKP.Size = New System.Drawing.Size(49, 21)
        Me.chkBKP.TabIndex = 255
        Me.chkBKP.Text = "BKP"
        Me.chkBKP.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(880, 281)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 82)
        Me.Label2.TabIndex = 253
        Me.Label2.Text = "Untuk Hasil Terbaik, Gunakan Kertas 'PHOENIX SELF-ADHESIVE LABELS' No. 108 19X38mm" & _
            ""
        '
        'btnDeleted
        '
        Me.btnDeleted.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleted.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleted.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDeleted.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDeleted.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleted.ForeColor = System.Drawing.Color.Black
        Me.btnDeleted.Image = CType(resources.GetObject("btnDeleted.Image"), System.Drawing.Image)
        Me.btnDeleted.Location = New System.Drawing.Point(269, 384)
        Me.btnDeleted.Name = "btnDeleted"
        Me.btnDeleted.Size = New System.Drawing.Size(171, 54)
        Me.btnDeleted.TabIndex = 252
        Me.btnDeleted.Text = "Kembalikan Barang Terhapus"
        Me.btnDeleted.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDeleted.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnDeleted.UseVisualStyleBackColor = True
        '
        'btnBaru
        '
        Me.btnBaru.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBaru.BackColor = System.Drawing.SystemColors.Control
        Me.btnBaru.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBaru.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBaru.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBaru.ForeColor = System.Drawing.Color.Black
        Me.btnBaru.Image = CType(resources.GetObject("btnBaru.Image"), System.Drawing.Image)
        Me.btnBaru.Location = New System.Drawing.Point(109, 328)
        Me.btnBaru.Name = "btnBaru"
        Me.btnBaru.Size = New System.Drawing.Size(66, 50)
        Me.btnBaru.TabIndex = 251
        Me.btnBaru.Text = "Data Baru"
        Me.btnBaru.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBaru.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnBaru.UseVisualStyleBackColor = True
        '
        'btnUpdateStock
        '
        Me.btnUpdateStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateStock.Location = New System.Drawing.Point(897, 231)
        Me.btnUpdateStock.Name = "btnUpdateStock"
        Me.btnUpdateStock.Size = New System.Drawing.Size(93, 25)
        Me.btnUpdateStock.TabIndex = 250
        Me.btnUpdateStock.Text = "Update Stock"
        Me.btnUpdateStock.UseVisualStyleBackColor = True
        '
        'txtStock_A
        '
        Me.txtStock_A.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStock_A.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStock_A.Location = New System.Drawing.Point(823, 231)
        Me.txtStock_A.Name = "txtStock_A"
        Me.txtStock_A.Size = New System.Drawing.Size(68, 25)
        Me.txtStock_A.TabIndex = 249
        Me.txtStock_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboLocation
        '
        Me.cboLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLocation.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(724, 231)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(93, 25)
        Me.cboLocation.TabIndex = 248
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(570, 234)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 17)
        Me.Label1.TabIndex = 185
        Me.Label1.Text = "Stock Awal"
        '
        'btnRemoveDuplicate
        '
        Me.btnRemoveDuplicate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveDuplicate.BackColor = System.Drawing.SystemColors.Control
        Me.btnRemoveDuplicate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnRemoveDuplicate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRemoveDuplicate.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveDuplicate.ForeColor = System.Drawing.Color.Black
        Me.btnRemoveDuplicate.Image = CType(resources.GetObject("btnRemoveDuplicate.Image"), System.Drawing.Image)
        Me.btnRemoveDuplicate.Location = New System.Drawing.Point(111, 384)
        Me.btnRemoveDuplicate.Name = "btnRemoveDuplicate"
        Me.btnRemoveDuplicate.Size = New System.Drawing.Size(152, 54)
        Me.btnRemoveDuplicate.TabIndex = 184
        Me.btnRemoveDuplicate.Text = "&Bersihkan Entri Duplikat"
        Me.btnRemoveDuplicate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRemoveDuplicate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnRemoveDuplicate.UseVisualStyleBackColor = True
        '
        'btnCari
        '
        Me.btnCari.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCari.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCari.Image = CType(resources.GetObject("btnCari.Image"), System.Drawing.Image)
        Me.btnCari.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCari.Location = New System.Drawing.Point(223, 18)
        Me.btnCari.Name = "btnCari"
        Me.btnCari.Size = New System.Drawing.Size(77, 26)
        Me.btnCari.TabIndex = 183
        Me.btnCari.Text = "F5 : Cari"
        Me.btnCari.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCari.UseVisualStyleBackColor = True
        '
        'cboBarcode
        '
        Me.cboBarcode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBarcode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBarcode.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBarcode.FormattingEnabled = True
        Me.cboBarcode.Location = New System.Drawing.Point(819, 310)
        Me.cboBarcode.Name = "cboBarcode"
        Me.cboBarcode.Size = New System.Drawing.Size(55, 25)
        Me.cboBarcode.TabIndex = 182
        '
        'btnAllBarcode
        '
        Me.btnAllBarcode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAllBarcode.BackColor = System.Drawing.SystemColors.Control
        Me.btnAllBarcode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAllBarcode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAllBarcode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllBarcode.ForeColor = System.Drawing.Color.Black
        Me.btnAllBarcode.Location = New System.Drawing.Point(573, 293)
        Me.btnAllBarcode.Name = "btnAllBarcode"
        Me.btnAllBarcode.Size = New System.Drawing.Size(150, 26)
        Me.btnAllBarcode.TabIndex = 90
        Me.btnAllBarcode.Text = "Print All Barcode"
        Me.btnAllBarcode.UseVisualStyleBackColor = True
        Me.btnAllBarcode.Visible = False
        '
        'chkStocked
        '
        Me.chkStocked.AutoSize = True
        Me.chkStocked.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStocked.Location = New System.Drawing.Point(726, 381)
        Me.chkStocked.Name = "chkStocked"
        Me.chkStocked.Size = New System.Drawing.Size(73, 21)
        Me.chkStocked.TabIndex = 89
        Me.chkStocked.Text = "Stocked"
        Me.chkStocked.UseVisualStyleBackColor = True
        '
        'txtConsignorName
        '
        Me.txtConsignorName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConsignorName.Enabled = False
        Me.txtConsignorName.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConsignorName.Location = New System.Drawing.Point(823, 200)
        Me.txtConsignorName.Name = "txtConsignorName"
        Me.txtConsignorName.Size = New System.Drawing.Size(167, 25)
        Me.txtConsignorName.TabIndex = 88
        '
        'txtConsignor
        '
        Me.txtConsignor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConsignor.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConsignor.Location = New System.Drawing.Point(724, 200)
        Me.txtConsignor.Name = "txtConsignor"
        Me.txtConsignor.Size = New System.Drawing.Size(93, 25)
        Me.txtConsignor.TabIndex = 87
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(570, 203)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(121, 17)
        Me.Label10.TabIndex = 86
        Me.Label10.Text = "Supplier/Consignor"
        '
        'txtMinimum
        '
        Me.txtMinimum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMinimum.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinimum.Location = New System.Drawing.Point(724, 169)
        Me.txtMinimum.Name = "txtMinimum"
        Me.txtMinimum.Size = New System.Drawing.Size(93, 25)
        Me.txtMinimum.TabIndex = 84
        Me.txtMinimum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(570, 172)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(97, 17)
        Me.Label9.TabIndex = 83
        Me.Label9.Text = "Stock Minimum"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(820, 141)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(19, 17)
        Me.Label14.TabIndex = 82
        Me.Label14.Text = "%"
        '
        'txtDisc
        '
        Me.txtDisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDisc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisc.Location = New System.Drawing.Point(724, 138)
        Me.txtDisc.Name = "txtDisc"
        Me.txtDisc.Size = New System.Drawing.Size(93, 25)
        Me.txtDisc.TabIndex = 81
        Me.txtDisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(570, 139)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 17)
        Me.Label13.TabIndex = 80
        Me.Label13.Text = "Discount"
        '
        'btnBarcode
        '
        Me.btnBarcode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBarcode.BackColor = System.Drawing.SystemColors.Control
        Me.btnBarcode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnBarcode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBarcode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBarcode.ForeColor = System.Drawing.Color.Black
        Me.btnBarcode.Image = CType(resources.GetObject("btnBarcode.Image"), System.Drawing.Image)
        Me.btnBarcode.Location = New System.Drawing.Point(724, 293)
        Me.btnBarcode.Name = "btnBarcode"
        Me.btnBarcode.Size = New System.Drawing.Size(89, 55)
        Me.btnBarcode.TabIndex = 79
        Me.btnBarcode.Text = "Print Barcode"
        Me.btnBarcode.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBarcode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnBarcode.UseVisualStyleBackColor = True
        '
        'btnTutup
        '
        Me.btnTutup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTutup.BackColor = System.Drawing.SystemColors.Control
        Me.btnTutup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnTutup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTutup.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTutup.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTutup.ForeColor = System.Drawing.Color.Black
        Me.btnTutup.Image = CType(resources.GetObject("btnTutup.Image"), System.Drawing.Image)
        Me.btnTutup.Location = New System.Drawing.Point(380, 328)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(60, 50)
        Me.btnTutup.TabIndex = 78
        Me.btnTutup.Text = "&Tutup"
        Me.btnTutup.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTutup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'btnBatal
        '
        Me.btnBatal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBatal.BackColor = System.Drawing.SystemColors.Control
        Me.btnBatal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnBatal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBatal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatal.ForeColor = System.Drawing.Color.Black
        Me.btnBatal.Image = CType(resources.GetObject("btnBatal.Image"), System.Drawing.Image)
        Me.btnBatal.Location = New System.Drawing.Point(248, 328)
        Me.btnBatal.Name = "btnBatal"
        Me.btnBatal.Size = New System.Drawing.Size(60, 50)
        Me.btnBatal.TabIndex = 75
        Me.btnBatal.Text = "&Batal"
        Me.btnBatal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBatal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnBatal.UseVisualStyleBackColor = True
        '
        'txtStock
        '
        Me.txtStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStock.Enabled = False
        Me.txtStock.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStock.Location = New System.Drawing.Point(724, 262)
        Me.txtStock.Name = "txtStock"
        Me.txtStock.Size = New System.Drawing.Size(93, 25)
        Me.txtStock.TabIndex = 58
        Me.txtStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnHapus
        '
        Me.btnHapus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHapus.BackColor = System.Drawing.SystemColors.Control
        Me.btnHapus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnHapus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHapus.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHapus.ForeColor = System.Drawing.Color.Black
        Me.btnHapus.Image = CType(resources.GetObject("btnHapus.Image"), System.Drawing.Image)
        Me.btnHapus.Location = New System.Drawing.Point(314, 328)
        Me.btnHapus.Name = "btnHapus"
        Me.btnHapus.Size = New System.Drawing.Size(60, 50)
        Me.btnHapus.TabIndex = 77
        Me.btnHapus.Text = "&Hapus"
        Me.btnHapus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnHapus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnHapus.UseVisualStyleBackColor = True
        '
        'btnSimpan
        '
        Me.btnSimpan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSimpan.BackColor = System.Drawing.SystemColors.Control
        Me.btnSimpan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSimpan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSimpan.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSimpan.ForeColor = System.Drawing.Color.Black
        Me.btnSimpan.Image = CType(resources.GetObject("btnSimpan.Image"), System.Drawing.Image)
        Me.btnSimpan.Location = New System.Drawing.Point(182, 328)
        Me.btnSimpan.Name = "btnSimpan"
        Me.btnSimpan.Size = New System.Drawing.Size(60, 50)
        Me.btnSimpan.TabIndex = 76
        Me.btnSimpan.Text = "Simpan"
        Me.btnSimpan.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSimpan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSimpan.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(570, 265)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(122, 17)
        Me.Label12.TabIndex = 57
        Me.Label12.Text = "Stock Semua Lokasi"
        '
        'btnHPP
        '
        Me.btnHPP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHPP.Location = New System.Drawing.Point(645, 14)
        Me.btnHPP.Name = "btnHPP"
        Me.btnHPP.Size = New System.Drawing.Size(73, 25)
        Me.btnHPP.TabIndex = 56
        Me.btnHPP.Text = "Ubah HPP"
        Me.btnHPP.UseVisualStyleBackColor = True
        '
        'chkStatus
        '
        Me.chkStatus.AutoSize = True
        Me.chkStatus.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStatus.Location = New System.Drawing.Point(726, 354)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(91, 21)
        Me.chkStatus.TabIndex = 55
        Me.chkStatus.Text = "Status Aktif"
        Me.chkStatus.UseVisualStyleBackColor = True
        '
        'lblKodeBaru
        '
        Me.lblKodeBaru.AutoSize = True
        Me.lblKodeBaru.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKodeBaru.Location = New System.Drawing.Point(369, 22)
        Me.lblKodeBaru.Name = "lblKodeBaru"
        Me.lblKodeBaru.Size = New System.Drawing.Size(69, 17)
        Me.lblKodeBaru.TabIndex = 54
        Me.lblKodeBaru.Text = "Kode Baru"
        '
        'txtKodeBaru
        '
        Me.txtKodeBaru.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKodeBaru.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKodeBaru.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKodeBaru.Location = New System.Drawing.Point(444, 19)
        Me.txtKodeBaru.MaxLength = 13
        Me.txtKodeBaru.Name = "txtKodeBaru"
        Me.txtKodeBaru.Size = New System.Drawing.Size(107, 25)
        Me.txtKodeBaru.TabIndex = 53
        '
        'btnChange_Code
        '
        Me.btnChange_Code.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChange_Code.Location = New System.Drawing.Point(306, 18)
        Me.btnChange_Code.Name = "btnChange_Code"
        Me.btnChange_Code.Size = New System.Drawing.Size(57, 26)
        Me.btnChange_Code.TabIndex = 52
        Me.btnChange_Code.Text = "Ubah"
        Me.btnChange_Code.UseVisualStyleBackColor = True
        '
        'txtHarga
        '
        Me.txtHarga.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHarga.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHarga.Location = New System.Drawing.Point(724, 45)
        Me.txtHarga.Name = "txtHarga"
        Me.txtHarga.Size = New System.Drawing.Size(93, 25)
        Me.txtHarga.TabIndex = 49
        Me.txtHarga.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHarga
        '
        Me.lblHarga.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHarga.AutoSize = True
        Me.lblHarga.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHarga.Location = New System.Drawing.Point(570, 47)
        Me.lblHarga.Name = "lblHarga"
        Me.lblHarga.Size = New System.Drawing.Size(44, 17)
        Me.lblHarga.TabIndex = 48
        Me.lblHarga.Text = "Harga"
        '
        'txtHarga_G
        '
        Me.txtHarga_G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHarga_G.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHarga_G.Location = New System.Drawing.Point(724, 76)
        Me.txtHarga_G.Name = "txtHarga_G"
        Me.txtHarga_G.Size = New System.Drawing.Size(93, 25)
        Me.txtHarga_G.TabIndex = 47
        Me.txtHarga_G.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHGrosir
        '
        Me.lblHGrosir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHGrosir.AutoSize = True
        Me.lblHGrosir.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHGrosir.Location = New System.Drawing.Point(570, 77)
        Me.lblHGrosir.Name = "lblHGrosir"
        Me.lblHGrosir.Size = New System.Drawing.Size(139, 17)
        Me.lblHGrosir.TabIndex = 46
        Me.lblHGrosir.Text = "Harga Grosir/Member"
        '
        'txtHPP
        '
        Me.txtHPP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHPP.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHPP.Location = New System.Drawing.Point(724, 14)
        Me.txtHPP.Name = "txtHPP"
        Me.txtHPP.Size = New System.Drawing.Size(93, 25)
        Me.txtHPP.TabIndex = 45
        Me.txtHPP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(570, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 17)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "HPP"
        '
        'txtSatuan_G
        '
        Me.txtSatuan_G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSatuan_G.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSatuan_G.Location = New System.Drawing.Point(109, 174)
        Me.txtSatuan_G.Name = "txtSatuan_G"
        Me.txtSatuan_G.Size = New System.Drawing.Size(108, 25)
        Me.txtSatuan_G.TabIndex = 43
        Me.txtSatuan_G.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 179)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 17)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Satuan Grosir"
        '
        'txtSatuan
        '
        Me.txtSatuan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSatuan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSatuan.Location = New System.Drawing.Point(109, 143)
        Me.txtSatuan.Name = "txtSatuan"
        Me.txtSatuan.Size = New System.Drawing.Size(108, 25)
        Me.txtSatuan.TabIndex = 41
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 146)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 17)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Satuan"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 17)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Jenis"
        '
        'txtNama
        '
        Me.txtNama.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNama.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNama.Location = New System.Drawing.Point(109, 50)
        Me.txtNama.Name = "txtNama"
        Me.txtNama.Size = New System.Drawing.Size(442, 25)
        Me.txtNama.TabIndex = 36
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 17)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Nama"
        '
        'txtKodeBrg
        '
        Me.txtKodeBrg.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKodeBrg.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKodeBrg.Location = New System.Drawing.Point(109, 19)
        Me.txtKodeBrg.Name = "txtKodeBrg"
        Me.txtKodeBrg.Size = New System.Drawing.Size(108, 25)
        Me.txtKodeBrg.TabIndex = 34
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 17)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Kode"
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'ExportFileDialog
        '
        Me.ExportFileDialog.Filter = "Microsoft Excel (*.xls)|*.xls"
        '
        'CSVFile
        '
        Me.CSVFile.Filter = "CSV (*.csv)|*.csv"
        '
        'ContextMenuExport
        '
        Me.ContextMenuExport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportToCSVToolStripMenuItem, Me.ExportToExcelToolStripMenuItem})
        Me.ContextMenuExport.Name = "ContextMenuExport"
        Me.ContextMenuExport.Size = New System.Drawing.Size(154, 48)
        '
        'ExportToCSVToolStripMenuItem
        '
        Me.ExportToCSVToolStripMenuItem.Name = "ExportToCSVToolStripMenuItem"
        Me.ExportToCSVToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ExportToCSVToolStripMenuItem.Text = "Export To CSV"
        '
        'ExportToExcelToolStripMenuItem
        '
        Me.ExportToExcelToolStripMenuItem.Name = "ExportToExcelToolStripMenuItem"
        Me.ExportToExcelToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ExportToExcelToolStripMenuItem.Text = "Export To Excel"
        '
        'ContextMenuImport
        '
        Me.ContextMenuImport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportFromCSVToolStripMenuItem, Me.ImportFromExcelToolStripMenuItem})
        Me.ContextMenuImport.Name = "ContextMenuExport"
        Me.ContextMenuImport.Size = New System.Drawing.Size(171, 48)
        '
        'ImportFromCSVToolStripMenuItem
        '
        Me.ImportFromCSVToolStripMenuItem.Name = "ImportFromCSVToolStripMenuItem"
        Me.ImportFromCSVToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ImportFromCSVToolStripMenuItem.Text = "Import From CSV"
        '
        'ImportFromExcelToolStripMenuItem
        '
        Me.ImportFromExcelToolStripMenuItem.Name = "ImportFromExcelToolStripMenuItem"
        Me.ImportFromExcelToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ImportFromExcelToolStripMenuItem.Text = "Import From Excel"
        '
        'Barang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CancelButton = Me.btnTutup
        Me.ClientSize = New System.Drawing.Size(1008, 464)
        Me.Controls.Add(Me.GroupBox)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Barang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Master Obat"
        Me.GroupBox.ResumeLayout(False)
        Me.GroupBox.PerformLayout()
        CType(Me.PicGambar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuExport.ResumeLayout(False)
        Me.ContextMenuImport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
