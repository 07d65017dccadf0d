<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Conected_Account
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Conected_Account))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupKoperasi = New System.Windows.Forms.GroupBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.txtSS = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.txtSW = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtSP = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.txtJasa_ID = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtByDiscount_ID = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtHPP_ID = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPenjualan_ID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtHutang_ID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPiutang_ID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPersediaan_ID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtKas_ID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.txtLabaDitahan_ID = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.txtByStok_ID = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPndStok_ID = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtByHPP_ID = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtPndHPP_ID = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtByRetur_ID = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPndDisc_ID = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtPenggunaan_ID = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupKoperasi.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(703, 441)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(50, 37)
        Me.btnClose.TabIndex = 119
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(643, 441)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(54, 37)
        Me.btnSave.TabIndex = 117
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GroupKoperasi
        '
        Me.GroupKoperasi.BackColor = System.Drawing.Color.Transparent
        Me.GroupKoperasi.Controls.Add(Me.Button15)
        Me.GroupKoperasi.Controls.Add(Me.txtSS)
        Me.GroupKoperasi.Controls.Add(Me.Label16)
        Me.GroupKoperasi.Controls.Add(Me.Button16)
        Me.GroupKoperasi.Controls.Add(Me.Button17)
        Me.GroupKoperasi.Controls.Add(Me.txtSW)
        Me.GroupKoperasi.Controls.Add(Me.Label17)
        Me.GroupKoperasi.Controls.Add(Me.txtSP)
        Me.GroupKoperasi.Controls.Add(Me.Label18)
        Me.GroupKoperasi.Location = New System.Drawing.Point(392, 292)
        Me.GroupKoperasi.Name = "GroupKoperasi"
        Me.GroupKoperasi.Size = New System.Drawing.Size(361, 127)
        Me.GroupKoperasi.TabIndex = 134
        Me.GroupKoperasi.TabStop = False
        Me.GroupKoperasi.Text = "Account Koperasi"
        '
        'Button15
        '
        Me.Button15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button15.Location = New System.Drawing.Point(304, 86)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(47, 23)
        Me.Button15.TabIndex = 142
        Me.Button15.Text = "Cari"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'txtSS
        '
        Me.txtSS.Enabled = False
        Me.txtSS.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSS.Location = New System.Drawing.Point(216, 85)
        Me.txtSS.Name = "txtSS"
        Me.txtSS.Size = New System.Drawing.Size(82, 25)
        Me.txtSS.TabIndex = 141
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 86)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(118, 17)
        Me.Label16.TabIndex = 140
        Me.Label16.Text = "Simpanan Sukarela"
        '
        'Button16
        '
        Me.Button16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button16.Location = New System.Drawing.Point(304, 55)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(47, 23)
        Me.Button16.TabIndex = 139
        Me.Button16.Text = "Cari"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button17.Location = New System.Drawing.Point(304, 24)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(47, 23)
        Me.Button17.TabIndex = 138
        Me.Button17.Text = "Cari"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'txtSW
        '
        Me.txtSW.Enabled = False
        Me.txtSW.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSW.Location = New System.Drawing.Point(216, 54)
        Me.txtSW.Name = "txtSW"
        Me.txtSW.Size = New System.Drawing.Size(82, 25)
        Me.txtSW.TabIndex = 137
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(7, 55)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(102, 17)
        Me.Label17.TabIndex = 136
        Me.Label17.Text = "Simpanan Wajib"
        '
        'txtSP
        '
        Me.txtSP.Enabled = False
        Me.txtSP.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSP.Location = New System.Drawing.Point(216, 23)
        Me.txtSP.Name = "txtSP"
        Me.txtSP.Size = New System.Drawing.Size(82, 25)
        Me.txtSP.TabIndex = 135
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(7, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(104, 17)
        Me.Label18.TabIndex = 134
        Me.Label18.Text = "Simpanan Pokok"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Button18)
        Me.GroupBox1.Controls.Add(Me.txtJasa_ID)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.txtByDiscount_ID)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtHPP_ID)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtPenjualan_ID)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtHutang_ID)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtPiutang_ID)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtPersediaan_ID)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtKas_ID)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(362, 277)
        Me.GroupBox1.TabIndex = 135
        Me.GroupBox1.TabStop = False
        '
        'Button18
        '
        Me.Button18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button18.Location = New System.Drawing.Point(300, 176)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(47, 23)
        Me.Button18.TabIndex = 168
        Me.Button18.Text = "Cari"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'txtJasa_ID
        '
        Me.txtJasa_ID.Enabled = False
        Me.txtJasa_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJasa_ID.Location = New System.Drawing.Point(212, 175)
        Me.txtJasa_ID.Name = "txtJasa_ID"
        Me.txtJasa_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtJasa_ID.TabIndex = 167
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 175)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(106, 17)
        Me.Label14.TabIndex = 166
        Me.Label14.Text = "Pendapatan Jasa"
        '
        'Button7
        '
        Me.Button7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button7.Location = New System.Drawing.Point(300, 240)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(47, 23)
        Me.Button7.TabIndex = 156
        Me.Button7.Text = "Cari"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button6.Location = New System.Drawing.Point(300, 209)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(47, 23)
        Me.Button6.TabIndex = 155
        Me.Button6.Text = "Cari"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.Location = New System.Drawing.Point(300, 146)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(47, 23)
        Me.Button5.TabIndex = 154
        Me.Button5.Text = "Cari"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.Location = New System.Drawing.Point(300, 115)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(47, 23)
        Me.Button4.TabIndex = 153
        Me.Button4.Text = "Cari"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.Location = New System.Drawing.Point(300, 84)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(47, 23)
        Me.Button3.TabIndex = 152
        Me.Button3.Text = "Cari"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Location = New System.Drawing.Point(300, 53)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(47, 23)
        Me.Button2.TabIndex = 151
        Me.Button2.Text = "Cari"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Location = New System.Drawing.Point(300, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(47, 23)
        Me.Button1.TabIndex = 150
        Me.Button1.Text = "Cari"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtByDiscount_ID
        '
        Me.txtByDiscount_ID.Enabled = False
        Me.txtByDiscount_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtByDiscount_ID.Location = New System.Drawing.Point(212, 239)
        Me.txtByDiscount_ID.Name = "txtByDiscount_ID"
        Me.txtByDiscount_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtByDiscount_ID.TabIndex = 137
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 239)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(151, 17)
        Me.Label7.TabIndex = 136
        Me.Label7.Text = "Biaya Discount Penjualan"
        '
        'txtHPP_ID
        '
        Me.txtHPP_ID.Enabled = False
        Me.txtHPP_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHPP_ID.Location = New System.Drawing.Point(212, 208)
        Me.txtHPP_ID.Name = "txtHPP_ID"
        Me.txtHPP_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtHPP_ID.TabIndex = 135
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 208)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(142, 17)
        Me.Label6.TabIndex = 134
        Me.Label6.Text = "Harga Pokok Penjualan"
        '
        'txtPenjualan_ID
        '
        Me.txtPenjualan_ID.Enabled = False
        Me.txtPenjualan_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPenjualan_ID.Location = New System.Drawing.Point(212, 145)
        Me.txtPenjualan_ID.Name = "txtPenjualan_ID"
        Me.txtPenjualan_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtPenjualan_ID.TabIndex = 133
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 17)
        Me.Label5.TabIndex = 132
        Me.Label5.Text = "Pendapatan Penjualan"
        '
        'txtHutang_ID
        '
        Me.txtHutang_ID.Enabled = False
        Me.txtHutang_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHutang_ID.Location = New System.Drawing.Point(212, 114)
        Me.txtHutang_ID.Name = "txtHutang_ID"
        Me.txtHutang_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtHutang_ID.TabIndex = 131
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 17)
        Me.Label4.TabIndex = 130
        Me.Label4.Text = "Hutang Dagang"
        '
        'txtPiutang_ID
        '
        Me.txtPiutang_ID.Enabled = False
        Me.txtPiutang_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPiutang_ID.Location = New System.Drawing.Point(212, 83)
        Me.txtPiutang_ID.Name = "txtPiutang_ID"
        Me.txtPiutang_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtPiutang_ID.TabIndex = 129
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 17)
        Me.Label3.TabIndex = 128
        Me.Label3.Text = "Piutang Dagang"
        '
        'txtPersediaan_ID
        '
        Me.txtPersediaan_ID.Enabled = False
        Me.txtPersediaan_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPersediaan_ID.Location = New System.Drawing.Point(212, 52)
        Me.txtPersediaan_ID.Name = "txtPersediaan_ID"
        Me.txtPersediaan_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtPersediaan_ID.TabIndex = 127
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 17)
        Me.Label1.TabIndex = 126
        Me.Label1.Text = "Persediaan Barang"
        '
        'txtKas_ID
        '
        Me.txtKas_ID.Enabled = False
        Me.txtKas_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKas_ID.Location = New System.Drawing.Point(212, 21)
        Me.txtKas_ID.Name = "txtKas_ID"
        Me.txtKas_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtKas_ID.TabIndex = 125
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 17)
        Me.Label2.TabIndex = 124
        Me.Label2.Text = "Kas"
        '
        'Button14
        '
        Me.Button14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button14.Location = New System.Drawing.Point(304, 240)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(47, 23)
        Me.Button14.TabIndex = 165
        Me.Button14.Text = "Cari"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'txtLabaDitahan_ID
        '
        Me.txtLabaDitahan_ID.Enabled = False
        Me.txtLabaDitahan_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabaDitahan_ID.Location = New System.Drawing.Point(216, 238)
        Me.txtLabaDitahan_ID.Name = "txtLabaDitahan_ID"
        Me.txtLabaDitahan_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtLabaDitahan_ID.TabIndex = 164
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(19, 242)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(84, 17)
        Me.Label15.TabIndex = 163
        Me.Label15.Text = "Laba Ditahan"
        '
        'Button13
        '
        Me.Button13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button13.Location = New System.Drawing.Point(304, 177)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(47, 23)
        Me.Button13.TabIndex = 162
        Me.Button13.Text = "Cari"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button12.Location = New System.Drawing.Point(304, 146)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(47, 23)
        Me.Button12.TabIndex = 161
        Me.Button12.Text = "Cari"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button11.Location = New System.Drawing.Point(304, 115)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(47, 23)
        Me.Button11.TabIndex = 160
        Me.Button11.Text = "Cari"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button10.Location = New System.Drawing.Point(304, 84)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(47, 23)
        Me.Button10.TabIndex = 159
        Me.Button10.Text = "Cari"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button9.Location = New System.Drawing.Point(304, 53)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(47, 23)
        Me.Button9.TabIndex = 158
        Me.Button9.Text = "Cari"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button8.Location = New System.Drawing.Point(304, 22)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(47, 23)
        Me.Button8.TabIndex = 157
        Me.Button8.Text = "Cari"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'txtByStok_ID
        '
        Me.txtByStok_ID.Enabled = False
        Me.txtByStok_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtByStok_ID.Location = New System.Drawing.Point(216, 176)
        Me.txtByStok_ID.Name = "txtByStok_ID"
        Me.txtByStok_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtByStok_ID.TabIndex = 149
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(19, 176)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(142, 17)
        Me.Label13.TabIndex = 148
        Me.Label13.Text = "Biaya Penyesuaian Stok"
        '
        'txtPndStok_ID
        '
        Me.txtPndStok_ID.Enabled = False
        Me.txtPndStok_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPndStok_ID.Location = New System.Drawing.Point(216, 145)
        Me.txtPndStok_ID.Name = "txtPndStok_ID"
        Me.txtPndStok_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtPndStok_ID.TabIndex = 147
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(19, 145)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(181, 17)
        Me.Label12.TabIndex = 146
        Me.Label12.Text = "Pendapatan Penyesuaian Stok"
        '
        'txtByHPP_ID
        '
        Me.txtByHPP_ID.Enabled = False
        Me.txtByHPP_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtByHPP_ID.Location = New System.Drawing.Point(216, 114)
        Me.txtByHPP_ID.Name = "txtByHPP_ID"
        Me.txtByHPP_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtByHPP_ID.TabIndex = 145
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(19, 114)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(140, 17)
        Me.Label11.TabIndex = 144
        Me.Label11.Text = "Biaya Penyesuaian HPP"
        '
        'txtPndHPP_ID
        '
        Me.txtPndHPP_ID.Enabled = False
        Me.txtPndHPP_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPndHPP_ID.Location = New System.Drawing.Point(216, 83)
        Me.txtPndHPP_ID.Name = "txtPndHPP_ID"
        Me.txtPndHPP_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtPndHPP_ID.TabIndex = 143
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(19, 83)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(179, 17)
        Me.Label10.TabIndex = 142
        Me.Label10.Text = "Pendapatan Penyesuaian HPP"
        '
        'txtByRetur_ID
        '
        Me.txtByRetur_ID.Enabled = False
        Me.txtByRetur_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtByRetur_ID.Location = New System.Drawing.Point(216, 52)
        Me.txtByRetur_ID.Name = "txtByRetur_ID"
        Me.txtByRetur_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtByRetur_ID.TabIndex = 141
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(19, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(132, 17)
        Me.Label9.TabIndex = 140
        Me.Label9.Text = "Biaya Retur Penjualan"
        '
        'txtPndDisc_ID
        '
        Me.txtPndDisc_ID.Enabled = False
        Me.txtPndDisc_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPndDisc_ID.Location = New System.Drawing.Point(216, 21)
        Me.txtPndDisc_ID.Name = "txtPndDisc_ID"
        Me.txtPndDisc_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtPndDisc_ID.TabIndex = 139
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(19, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(195, 17)
        Me.Label8.TabIndex = 138
        Me.Label8.Text = "Pendapatan Discount Pembelian"
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = CType(0, DevComponents.DotNetBar.eStyle)
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'Button19
        '
        Me.Button19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button19.Location = New System.Drawing.Point(304, 208)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(47, 23)
        Me.Button19.TabIndex = 168
        Me.Button19.Text = "Cari"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(19, 210)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(143, 17)
        Me.Label19.TabIndex = 166
        Me.Label19.Text = "Biaya Penggunaan Stok"
        '
        'txtPenggunaan_ID
        '
        Me.txtPenggunaan_ID.Enabled = False
        Me.txtPenggunaan_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPenggunaan_ID.Location = New System.Drawing.Point(216, 207)
        Me.txtPenggunaan_ID.Name = "txtPenggunaan_ID"
        Me.txtPenggunaan_ID.Size = New System.Drawing.Size(82, 25)
        Me.txtPenggunaan_ID.TabIndex = 167
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Button19)
        Me.GroupBox2.Controls.Add(Me.txtByStok_ID)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtPenggunaan_ID)
        Me.GroupBox2.Controls.Add(Me.txtPndStok_ID)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtByHPP_ID)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Button14)
        Me.GroupBox2.Controls.Add(Me.txtPndHPP_ID)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtLabaDitahan_ID)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.txtByRetur_ID)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Button13)
        Me.GroupBox2.Controls.Add(Me.Button11)
        Me.GroupBox2.Controls.Add(Me.txtPndDisc_ID)
        Me.GroupBox2.Controls.Add(Me.Button12)
        Me.GroupBox2.Location = New System.Drawing.Point(392, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(361, 277)
        Me.GroupBox2.TabIndex = 169
        Me.GroupBox2.TabStop = False
        '
        'Conected_Account
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(765, 486)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupKoperasi)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.DoubleBuffered = True
        Me.Name = "Conected_Account"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Conected_Account"
        Me.GroupKoperasi.ResumeLayout(False)
        Me.GroupKoperasi.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents GroupKoperasi As System.Windows.Forms.GroupBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents txtSS As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents txtSW As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtSP As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents txtLabaDitahan_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtByStok_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPndStok_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtByHPP_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPndHPP_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtByRetur_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPndDisc_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtByDiscount_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtHPP_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPenjualan_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtHutang_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPiutang_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPersediaan_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKas_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents txtJasa_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtPenggunaan_ID As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
