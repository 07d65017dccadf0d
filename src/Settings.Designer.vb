<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Settings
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Settings))
        Me.txtTheme = New System.Windows.Forms.TextBox
        Me.txtTerminal = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.SwitchMultiLocation = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.cboAkun = New System.Windows.Forms.ComboBox
        Me.SwitchUpdate = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.cboFaktur = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.cboLayout = New System.Windows.Forms.ComboBox
        Me.btnTest = New System.Windows.Forms.Button
        Me.SwitchPD = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.txtPortName = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.SwitchEmpty = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.cboPrinter2 = New System.Windows.Forms.ComboBox
        Me.SwitchDisc = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.SwitchQty = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.SwitchPrice = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.SwitchPrint = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.SwitchCust_Based = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.SwitchPPN = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.SwitchJasa = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.chkDrawer = New System.Windows.Forms.CheckBox
        Me.txtDrawCode = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.cboPrinter = New System.Windows.Forms.ComboBox
        Me.btnOpen3 = New System.Windows.Forms.Button
        Me.txtBackImage = New System.Windows.Forms.TextBox
        Me.txtWidth = New System.Windows.Forms.Label
        Me.cboWidth = New System.Windows.Forms.ComboBox
        Me.btnOpen2 = New System.Windows.Forms.Button
        Me.txtBackup = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMaxDisc = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtRatio_HG = New System.Windows.Forms.TextBox
        Me.txtRatio_HJ = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboStyle = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboDisc = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.cboNota = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtUsaha = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnColor = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.txtDatasource = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.SP = New System.IO.Ports.SerialPort(Me.components)
        Me.TabSetting = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.SwitchAutoUpdate = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.Label38 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label35 = New System.Windows.Forms.Label
        Me.SwitchCSP = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.Label26 = New System.Windows.Forms.Label
        Me.SwitchImage = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.Label25 = New System.Windows.Forms.Label
        Me.SwitchHPP = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label23 = New System.Windows.Forms.Label
        Me.SwitchDouble = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.SwitchStock = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.SwitchPopulateCombo = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.Label27 = New System.Windows.Forms.Label
        Me.SwitchFaster = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.txtPPN_Val = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.TabSetting.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTheme
        '
        Me.txtTheme.Enabled = False
        Me.txtTheme.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTheme.Location = New System.Drawing.Point(226, 226)
        Me.txtTheme.Name = "txtTheme"
        Me.txtTheme.Size = New System.Drawing.Size(162, 22)
        Me.txtTheme.TabIndex = 257
        '
        'txtTerminal
        '
        Me.txtTerminal.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTerminal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTerminal.Location = New System.Drawing.Point(163, 71)
        Me.txtTerminal.MaxLength = 2
        Me.txtTerminal.Name = "txtTerminal"
        Me.txtTerminal.Size = New System.Drawing.Size(45, 22)
        Me.txtTerminal.TabIndex = 255
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(15, 71)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(73, 17)
        Me.Label34.TabIndex = 254
        Me.Label34.Text = "Terminal ID"
        '
        'SwitchMultiLocation
        '
        '
        '
        '
        Me.SwitchMultiLocation.BackgroundStyle.Class = ""
        Me.SwitchMultiLocation.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchMultiLocation.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchMultiLocation.Location = New System.Drawing.Point(163, 148)
        Me.SwitchMultiLocation.Name = "SwitchMultiLocation"
        Me.SwitchMultiLocation.Size = New System.Drawing.Size(55, 17)
        Me.SwitchMultiLocation.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchMultiLocation.TabIndex = 253
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(15, 151)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(90, 17)
        Me.Label19.TabIndex = 252
        Me.Label19.Text = "Multi Location"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(15, 119)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 17)
        Me.Label18.TabIndex = 251
        Me.Label18.Text = "Default Kas"
        '
        'cboAkun
        '
        Me.cboAkun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAkun.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAkun.FormattingEnabled = True
        Me.cboAkun.Location = New System.Drawing.Point(163, 119)
        Me.cboAkun.Name = "cboAkun"
        Me.cboAkun.Size = New System.Drawing.Size(162, 21)
        Me.cboAkun.TabIndex = 250
        '
        'SwitchUpdate
        '
        '
        '
        '
        Me.SwitchUpdate.BackgroundStyle.Class = ""
        Me.SwitchUpdate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchUpdate.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchUpdate.Location = New System.Drawing.Point(162, 191)
        Me.SwitchUpdate.Name = "SwitchUpdate"
        Me.SwitchUpdate.Size = New System.Drawing.Size(55, 17)
        Me.SwitchUpdate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchUpdate.TabIndex = 249
        '
        'lblUpdate
        '
        Me.lblUpdate.AutoSize = True
        Me.lblUpdate.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdate.Location = New System.Drawing.Point(6, 191)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(146, 17)
        Me.lblUpdate.TabIndex = 248
        Me.lblUpdate.Text = "Update Harga On Sales"
        '
        'cboFaktur
        '
        Me.cboFaktur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFaktur.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFaktur.FormattingEnabled = True
        Me.cboFaktur.Location = New System.Drawing.Point(130, 66)
        Me.cboFaktur.Name = "cboFaktur"
        Me.cboFaktur.Size = New System.Drawing.Size(91, 21)
        Me.cboFaktur.TabIndex = 247
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(8, 68)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(84, 17)
        Me.Label33.TabIndex = 246
        Me.Label33.Text = "Kertas Faktur"
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(163, 171)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(94, 21)
        Me.cboLocation.TabIndex = 245
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(15, 178)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(102, 17)
        Me.Label32.TabIndex = 244
        Me.Label32.Text = "Default Location"
        '
        'cboLayout
        '
        Me.cboLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLayout.FormattingEnabled = True
        Me.cboLayout.Location = New System.Drawing.Point(394, 253)
        Me.cboLayout.Name = "cboLayout"
        Me.cboLayout.Size = New System.Drawing.Size(83, 21)
        Me.cboLayout.TabIndex = 241
        '
        'btnTest
        '
        Me.btnTest.AutoSize = True
        Me.btnTest.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTest.Location = New System.Drawing.Point(228, 169)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(81, 23)
        Me.btnTest.TabIndex = 240
        Me.btnTest.Text = "Test Port"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'SwitchPD
        '
        '
        '
        '
        Me.SwitchPD.BackgroundStyle.Class = ""
        Me.SwitchPD.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchPD.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchPD.Location = New System.Drawing.Point(131, 148)
        Me.SwitchPD.Name = "SwitchPD"
        Me.SwitchPD.Size = New System.Drawing.Size(55, 17)
        Me.SwitchPD.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchPD.TabIndex = 239
        '
        'txtPortName
        '
        Me.txtPortName.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPortName.Location = New System.Drawing.Point(131, 170)
        Me.txtPortName.MaxLength = 50
        Me.txtPortName.Name = "txtPortName"
        Me.txtPortName.Size = New System.Drawing.Size(91, 22)
        Me.txtPortName.TabIndex = 238
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(7, 175)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(66, 17)
        Me.Label30.TabIndex = 237
        Me.Label30.Text = "COM Port"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(8, 148)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(79, 17)
        Me.Label31.TabIndex = 236
        Me.Label31.Text = "Pole Display"
        '
        'SwitchEmpty
        '
        '
        '
        '
        Me.SwitchEmpty.BackgroundStyle.Class = ""
        Me.SwitchEmpty.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchEmpty.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchEmpty.Location = New System.Drawing.Point(162, 166)
        Me.SwitchEmpty.Name = "SwitchEmpty"
        Me.SwitchEmpty.Size = New System.Drawing.Size(55, 17)
        Me.SwitchEmpty.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchEmpty.TabIndex = 230
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 166)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(114, 17)
        Me.Label29.TabIndex = 229
        Me.Label29.Text = "Jual Stock Kosong"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(7, 121)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(72, 17)
        Me.Label28.TabIndex = 228
        Me.Label28.Text = "2nd Printer"
        '
        'cboPrinter2
        '
        Me.cboPrinter2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinter2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPrinter2.FormattingEnabled = True
        Me.cboPrinter2.Location = New System.Drawing.Point(130, 120)
        Me.cboPrinter2.Name = "cboPrinter2"
        Me.cboPrinter2.Size = New System.Drawing.Size(189, 21)
        Me.cboPrinter2.TabIndex = 227
        '
        'SwitchDisc
        '
        '
        '
        '
        Me.SwitchDisc.BackgroundStyle.Class = ""
        Me.SwitchDisc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchDisc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchDisc.Location = New System.Drawing.Point(162, 141)
        Me.SwitchDisc.Name = "SwitchDisc"
        Me.SwitchDisc.Size = New System.Drawing.Size(55, 17)
        Me.SwitchDisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchDisc.TabIndex = 226
        '
        'SwitchQty
        '
        '
        '
        '
        Me.SwitchQty.BackgroundStyle.Class = ""
        Me.SwitchQty.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchQty.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchQty.Location = New System.Drawing.Point(162, 116)
        Me.SwitchQty.Name = "SwitchQty"
        Me.SwitchQty.Size = New System.Drawing.Size(55, 17)
        Me.SwitchQty.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchQty.TabIndex = 225
        '
        'SwitchPrice
        '
        '
        '
        '
        Me.SwitchPrice.BackgroundStyle.Class = ""
        Me.SwitchPrice.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchPrice.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchPrice.Location = New System.Drawing.Point(162, 91)
        Me.SwitchPrice.Name = "SwitchPrice"
        Me.SwitchPrice.Size = New System.Drawing.Size(55, 17)
        Me.SwitchPrice.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchPrice.TabIndex = 224
        '
        'SwitchPrint
        '
        '
        '
        '
        Me.SwitchPrint.BackgroundStyle.Class = ""
        Me.SwitchPrint.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchPrint.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchPrint.Location = New System.Drawing.Point(162, 66)
        Me.SwitchPrint.Name = "SwitchPrint"
        Me.SwitchPrint.Size = New System.Drawing.Size(55, 17)
        Me.SwitchPrint.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchPrint.TabIndex = 223
        '
        'SwitchCust_Based
        '
        '
        '
        '
        Me.SwitchCust_Based.BackgroundStyle.Class = ""
        Me.SwitchCust_Based.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchCust_Based.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchCust_Based.Location = New System.Drawing.Point(162, 20)
        Me.SwitchCust_Based.Name = "SwitchCust_Based"
        Me.SwitchCust_Based.Size = New System.Drawing.Size(55, 17)
        Me.SwitchCust_Based.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchCust_Based.TabIndex = 222
        '
        'SwitchPPN
        '
        '
        '
        '
        Me.SwitchPPN.BackgroundStyle.Class = ""
        Me.SwitchPPN.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchPPN.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchPPN.Location = New System.Drawing.Point(163, 48)
        Me.SwitchPPN.Name = "SwitchPPN"
        Me.SwitchPPN.Size = New System.Drawing.Size(55, 17)
        Me.SwitchPPN.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchPPN.TabIndex = 221
        '
        'SwitchJasa
        '
        '
        '
        '
        Me.SwitchJasa.BackgroundStyle.Class = ""
        Me.SwitchJasa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchJasa.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchJasa.Location = New System.Drawing.Point(163, 96)
        Me.SwitchJasa.Name = "SwitchJasa"
        Me.SwitchJasa.Size = New System.Drawing.Size(55, 17)
        Me.SwitchJasa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchJasa.TabIndex = 181
        '
        'chkDrawer
        '
        Me.chkDrawer.AutoSize = True
        Me.chkDrawer.Location = New System.Drawing.Point(324, 100)
        Me.chkDrawer.Name = "chkDrawer"
        Me.chkDrawer.Size = New System.Drawing.Size(91, 17)
        Me.chkDrawer.TabIndex = 220
        Me.chkDrawer.Text = "Cash Drawer"
        Me.chkDrawer.UseVisualStyleBackColor = True
        Me.chkDrawer.Visible = False
        '
        'txtDrawCode
        '
        Me.txtDrawCode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDrawCode.Location = New System.Drawing.Point(701, 324)
        Me.txtDrawCode.Name = "txtDrawCode"
        Me.txtDrawCode.Size = New System.Drawing.Size(67, 22)
        Me.txtDrawCode.TabIndex = 216
        Me.txtDrawCode.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(7, 94)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(91, 17)
        Me.Label24.TabIndex = 215
        Me.Label24.Text = "Default Printer"
        '
        'cboPrinter
        '
        Me.cboPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinter.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(130, 93)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(189, 21)
        Me.cboPrinter.TabIndex = 214
        '
        'btnOpen3
        '
        Me.btnOpen3.Location = New System.Drawing.Point(358, 252)
        Me.btnOpen3.Name = "btnOpen3"
        Me.btnOpen3.Size = New System.Drawing.Size(30, 22)
        Me.btnOpen3.TabIndex = 213
        Me.btnOpen3.Text = "..."
        Me.btnOpen3.UseVisualStyleBackColor = True
        '
        'txtBackImage
        '
        Me.txtBackImage.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBackImage.Location = New System.Drawing.Point(163, 252)
        Me.txtBackImage.Name = "txtBackImage"
        Me.txtBackImage.Size = New System.Drawing.Size(189, 22)
        Me.txtBackImage.TabIndex = 212
        '
        'txtWidth
        '
        Me.txtWidth.AutoSize = True
        Me.txtWidth.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidth.Location = New System.Drawing.Point(313, 18)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(30, 17)
        Me.txtWidth.TabIndex = 201
        Me.txtWidth.Text = "mm"
        '
        'cboWidth
        '
        Me.cboWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWidth.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboWidth.FormattingEnabled = True
        Me.cboWidth.Location = New System.Drawing.Point(226, 16)
        Me.cboWidth.Name = "cboWidth"
        Me.cboWidth.Size = New System.Drawing.Size(81, 21)
        Me.cboWidth.TabIndex = 200
        '
        'btnOpen2
        '
        Me.btnOpen2.Location = New System.Drawing.Point(484, 196)
        Me.btnOpen2.Name = "btnOpen2"
        Me.btnOpen2.Size = New System.Drawing.Size(30, 22)
        Me.btnOpen2.TabIndex = 199
        Me.btnOpen2.Text = "..."
        Me.btnOpen2.UseVisualStyleBackColor = True
        '
        'txtBackup
        '
        Me.txtBackup.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBackup.Location = New System.Drawing.Point(163, 198)
        Me.txtBackup.Name = "txtBackup"
        Me.txtBackup.Size = New System.Drawing.Size(314, 22)
        Me.txtBackup.TabIndex = 198
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 17)
        Me.Label3.TabIndex = 197
        Me.Label3.Text = "Backup Location"
        '
        'txtMaxDisc
        '
        Me.txtMaxDisc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxDisc.Location = New System.Drawing.Point(415, 15)
        Me.txtMaxDisc.Name = "txtMaxDisc"
        Me.txtMaxDisc.Size = New System.Drawing.Size(45, 22)
        Me.txtMaxDisc.TabIndex = 195
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(259, 15)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(119, 17)
        Me.Label22.TabIndex = 194
        Me.Label22.Text = "Maximum Discount"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(465, 46)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(43, 17)
        Me.Label21.TabIndex = 193
        Me.Label21.Text = "X HPP"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(464, 74)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(43, 17)
        Me.Label20.TabIndex = 192
        Me.Label20.Text = "X HPP"
        '
        'txtRatio_HG
        '
        Me.txtRatio_HG.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRatio_HG.Location = New System.Drawing.Point(415, 71)
        Me.txtRatio_HG.Name = "txtRatio_HG"
        Me.txtRatio_HG.Size = New System.Drawing.Size(45, 22)
        Me.txtRatio_HG.TabIndex = 189
        '
        'txtRatio_HJ
        '
        Me.txtRatio_HJ.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRatio_HJ.Location = New System.Drawing.Point(415, 43)
        Me.txtRatio_HJ.Name = "txtRatio_HJ"
        Me.txtRatio_HJ.Size = New System.Drawing.Size(45, 22)
        Me.txtRatio_HJ.TabIndex = 188
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(262, 74)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(118, 17)
        Me.Label17.TabIndex = 187
        Me.Label17.Text = "Ratio Harga Grosir"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(262, 46)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(104, 17)
        Me.Label16.TabIndex = 186
        Me.Label16.Text = "Ratio Harga Jual"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(15, 96)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(73, 17)
        Me.Label15.TabIndex = 184
        Me.Label15.Text = "Usaha Jasa"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(16, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(138, 17)
        Me.Label12.TabIndex = 182
        Me.Label12.Text = "Pengusaha Kena Pajak"
        '
        'cboStyle
        '
        Me.cboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyle.FormattingEnabled = True
        Me.cboStyle.Location = New System.Drawing.Point(163, 226)
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.Size = New System.Drawing.Size(55, 21)
        Me.cboStyle.TabIndex = 181
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 91)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 17)
        Me.Label10.TabIndex = 178
        Me.Label10.Text = "Auto Price"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(17, 257)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 17)
        Me.Label9.TabIndex = 176
        Me.Label9.Text = "Background"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 230)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 17)
        Me.Label7.TabIndex = 170
        Me.Label7.Text = "Thema"
        '
        'cboDisc
        '
        Me.cboDisc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisc.FormattingEnabled = True
        Me.cboDisc.Location = New System.Drawing.Point(162, 260)
        Me.cboDisc.Name = "cboDisc"
        Me.cboDisc.Size = New System.Drawing.Size(92, 21)
        Me.cboDisc.TabIndex = 169
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 260)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 17)
        Me.Label4.TabIndex = 168
        Me.Label4.Text = "Standard Discount"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(470, 395)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(50, 37)
        Me.btnClose.TabIndex = 165
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(410, 395)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(54, 37)
        Me.btnSave.TabIndex = 163
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'cboNota
        '
        Me.cboNota.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNota.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboNota.FormattingEnabled = True
        Me.cboNota.Location = New System.Drawing.Point(129, 16)
        Me.cboNota.Name = "cboNota"
        Me.cboNota.Size = New System.Drawing.Size(91, 21)
        Me.cboNota.TabIndex = 162
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 141)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 157
        Me.Label2.Text = "Auto Discount"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 17)
        Me.Label1.TabIndex = 155
        Me.Label1.Text = "Auto Qty"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 17)
        Me.Label5.TabIndex = 147
        Me.Label5.Text = "Kertas Nota POS"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 66)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 17)
        Me.Label14.TabIndex = 145
        Me.Label14.Text = "Auto Print"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 17)
        Me.Label6.TabIndex = 143
        Me.Label6.Text = "Customer Based"
        '
        'txtUsaha
        '
        Me.txtUsaha.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUsaha.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsaha.Location = New System.Drawing.Point(164, 18)
        Me.txtUsaha.Name = "txtUsaha"
        Me.txtUsaha.Size = New System.Drawing.Size(162, 22)
        Me.txtUsaha.TabIndex = 142
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(16, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 17)
        Me.Label13.TabIndex = 141
        Me.Label13.Text = "Jenis Usaha"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(152, 492)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(94, 17)
        Me.Label11.TabIndex = 180
        Me.Label11.Text = "Atau Pilih tema"
        Me.Label11.Visible = False
        '
        'btnColor
        '
        Me.btnColor.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnColor.Location = New System.Drawing.Point(139, 490)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(107, 23)
        Me.btnColor.TabIndex = 172
        Me.btnColor.Text = "Atur Warna Form"
        Me.btnColor.UseVisualStyleBackColor = True
        Me.btnColor.Visible = False
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(437, 492)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(30, 25)
        Me.btnOpen.TabIndex = 175
        Me.btnOpen.Text = "..."
        Me.btnOpen.UseVisualStyleBackColor = True
        Me.btnOpen.Visible = False
        '
        'txtDatasource
        '
        Me.txtDatasource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatasource.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatasource.Location = New System.Drawing.Point(144, 492)
        Me.txtDatasource.Name = "txtDatasource"
        Me.txtDatasource.Size = New System.Drawing.Size(323, 25)
        Me.txtDatasource.TabIndex = 174
        Me.txtDatasource.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 495)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 17)
        Me.Label8.TabIndex = 173
        Me.Label8.Text = "Main Database"
        Me.Label8.Visible = False
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'SP
        '
        '
        'TabSetting
        '
        Me.TabSetting.Controls.Add(Me.TabPage1)
        Me.TabSetting.Controls.Add(Me.TabPage2)
        Me.TabSetting.Controls.Add(Me.TabPage3)
        Me.TabSetting.Controls.Add(Me.TabPage4)
        Me.TabSetting.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabSetting.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabSetting.Location = New System.Drawing.Point(0, 0)
        Me.TabSetting.Name = "TabSetting"
        Me.TabSetting.SelectedIndex = 0
        Me.TabSetting.Size = New System.Drawing.Size(532, 389)
        Me.TabSetting.TabIndex = 258
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.Label39)
        Me.TabPage1.Controls.Add(Me.txtPPN_Val)
        Me.TabPage1.Controls.Add(Me.SwitchAutoUpdate)
        Me.TabPage1.Controls.Add(Me.Label38)
        Me.TabPage1.Controls.Add(Me.txtTheme)
        Me.TabPage1.Controls.Add(Me.txtUsaha)
        Me.TabPage1.Controls.Add(Me.SwitchMultiLocation)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtTerminal)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.SwitchPPN)
        Me.TabPage1.Controls.Add(Me.cboLayout)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.cboAkun)
        Me.TabPage1.Controls.Add(Me.cboLocation)
        Me.TabPage1.Controls.Add(Me.SwitchJasa)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtBackup)
        Me.TabPage1.Controls.Add(Me.btnOpen2)
        Me.TabPage1.Controls.Add(Me.cboStyle)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.btnOpen3)
        Me.TabPage1.Controls.Add(Me.txtBackImage)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(524, 363)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'SwitchAutoUpdate
        '
        '
        '
        '
        Me.SwitchAutoUpdate.BackgroundStyle.Class = ""
        Me.SwitchAutoUpdate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchAutoUpdate.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchAutoUpdate.Location = New System.Drawing.Point(163, 280)
        Me.SwitchAutoUpdate.Name = "SwitchAutoUpdate"
        Me.SwitchAutoUpdate.Size = New System.Drawing.Size(55, 17)
        Me.SwitchAutoUpdate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchAutoUpdate.TabIndex = 261
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(16, 280)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(141, 17)
        Me.Label38.TabIndex = 260
        Me.Label38.Text = "Automatic Update App"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label35)
        Me.TabPage2.Controls.Add(Me.SwitchCSP)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.SwitchImage)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.SwitchHPP)
        Me.TabPage2.Controls.Add(Me.SwitchUpdate)
        Me.TabPage2.Controls.Add(Me.lblUpdate)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.txtRatio_HG)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.txtRatio_HJ)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.SwitchCust_Based)
        Me.TabPage2.Controls.Add(Me.SwitchPrint)
        Me.TabPage2.Controls.Add(Me.SwitchEmpty)
        Me.TabPage2.Controls.Add(Me.SwitchPrice)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Controls.Add(Me.SwitchQty)
        Me.TabPage2.Controls.Add(Me.SwitchDisc)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.txtMaxDisc)
        Me.TabPage2.Controls.Add(Me.cboDisc)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(524, 363)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Penjualan"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(6, 43)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(141, 17)
        Me.Label35.TabIndex = 254
        Me.Label35.Text = "Customer Special Price"
        '
        'SwitchCSP
        '
        '
        '
        '
        Me.SwitchCSP.BackgroundStyle.Class = ""
        Me.SwitchCSP.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchCSP.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchCSP.Location = New System.Drawing.Point(162, 43)
        Me.SwitchCSP.Name = "SwitchCSP"
        Me.SwitchCSP.Size = New System.Drawing.Size(55, 17)
        Me.SwitchCSP.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchCSP.TabIndex = 255
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(6, 237)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(119, 17)
        Me.Label26.TabIndex = 252
        Me.Label26.Text = "Show Images Sales"
        '
        'SwitchImage
        '
        '
        '
        '
        Me.SwitchImage.BackgroundStyle.Class = ""
        Me.SwitchImage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchImage.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchImage.Location = New System.Drawing.Point(162, 237)
        Me.SwitchImage.Name = "SwitchImage"
        Me.SwitchImage.Size = New System.Drawing.Size(55, 17)
        Me.SwitchImage.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchImage.TabIndex = 253
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(6, 214)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(121, 17)
        Me.Label25.TabIndex = 250
        Me.Label25.Text = "Show HPP On Sales"
        '
        'SwitchHPP
        '
        '
        '
        '
        Me.SwitchHPP.BackgroundStyle.Class = ""
        Me.SwitchHPP.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchHPP.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchHPP.Location = New System.Drawing.Point(162, 214)
        Me.SwitchHPP.Name = "SwitchHPP"
        Me.SwitchHPP.Size = New System.Drawing.Size(55, 17)
        Me.SwitchHPP.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchHPP.TabIndex = 251
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.SwitchDouble)
        Me.TabPage3.Controls.Add(Me.btnTest)
        Me.TabPage3.Controls.Add(Me.cboFaktur)
        Me.TabPage3.Controls.Add(Me.SwitchPD)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.txtPortName)
        Me.TabPage3.Controls.Add(Me.Label33)
        Me.TabPage3.Controls.Add(Me.Label30)
        Me.TabPage3.Controls.Add(Me.cboNota)
        Me.TabPage3.Controls.Add(Me.Label31)
        Me.TabPage3.Controls.Add(Me.cboWidth)
        Me.TabPage3.Controls.Add(Me.Label28)
        Me.TabPage3.Controls.Add(Me.txtWidth)
        Me.TabPage3.Controls.Add(Me.cboPrinter2)
        Me.TabPage3.Controls.Add(Me.cboPrinter)
        Me.TabPage3.Controls.Add(Me.chkDrawer)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.txtDrawCode)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(524, 363)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Peralatan Kasir"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(8, 43)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(107, 17)
        Me.Label23.TabIndex = 249
        Me.Label23.Text = "Cetak Nota Copy"
        '
        'SwitchDouble
        '
        '
        '
        '
        Me.SwitchDouble.BackgroundStyle.Class = ""
        Me.SwitchDouble.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchDouble.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchDouble.Location = New System.Drawing.Point(130, 43)
        Me.SwitchDouble.Name = "SwitchDouble"
        Me.SwitchDouble.Size = New System.Drawing.Size(55, 17)
        Me.SwitchDouble.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchDouble.TabIndex = 248
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label37)
        Me.TabPage4.Controls.Add(Me.Label36)
        Me.TabPage4.Controls.Add(Me.SwitchStock)
        Me.TabPage4.Controls.Add(Me.SwitchPopulateCombo)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.SwitchFaster)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(524, 363)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "DB Performance"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(14, 61)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(240, 17)
        Me.Label37.TabIndex = 263
        Me.Label37.Text = "Perlihatkan Stock Saat Pencarian Barang"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(14, 38)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(173, 17)
        Me.Label36.TabIndex = 262
        Me.Label36.Text = "Load Barang Ke Combo Box"
        '
        'SwitchStock
        '
        '
        '
        '
        Me.SwitchStock.BackgroundStyle.Class = ""
        Me.SwitchStock.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchStock.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchStock.Location = New System.Drawing.Point(260, 61)
        Me.SwitchStock.Name = "SwitchStock"
        Me.SwitchStock.Size = New System.Drawing.Size(55, 17)
        Me.SwitchStock.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchStock.TabIndex = 261
        '
        'SwitchPopulateCombo
        '
        '
        '
        '
        Me.SwitchPopulateCombo.BackgroundStyle.Class = ""
        Me.SwitchPopulateCombo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchPopulateCombo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchPopulateCombo.Location = New System.Drawing.Point(260, 38)
        Me.SwitchPopulateCombo.Name = "SwitchPopulateCombo"
        Me.SwitchPopulateCombo.Size = New System.Drawing.Size(55, 17)
        Me.SwitchPopulateCombo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchPopulateCombo.TabIndex = 260
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(14, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(138, 17)
        Me.Label27.TabIndex = 257
        Me.Label27.Text = "Make Database Faster"
        '
        'SwitchFaster
        '
        '
        '
        '
        Me.SwitchFaster.BackgroundStyle.Class = ""
        Me.SwitchFaster.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchFaster.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchFaster.Location = New System.Drawing.Point(260, 15)
        Me.SwitchFaster.Name = "SwitchFaster"
        Me.SwitchFaster.Size = New System.Drawing.Size(55, 17)
        Me.SwitchFaster.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchFaster.TabIndex = 258
        '
        'txtPPN_Val
        '
        Me.txtPPN_Val.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPPN_Val.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPPN_Val.Location = New System.Drawing.Point(291, 46)
        Me.txtPPN_Val.MaxLength = 2
        Me.txtPPN_Val.Name = "txtPPN_Val"
        Me.txtPPN_Val.Size = New System.Drawing.Size(35, 22)
        Me.txtPPN_Val.TabIndex = 262
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(224, 48)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 263
        Me.Label39.Text = "Tarif PPN"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(332, 48)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(19, 17)
        Me.Label40.TabIndex = 264
        Me.Label40.Text = "%"
        '
        'Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(532, 444)
        Me.Controls.Add(Me.TabSetting)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtDatasource)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btnColor)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setting"
        Me.TransparencyKey = System.Drawing.Color.White
        Me.TabSetting.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtUsaha As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboNota As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cboDisc As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents txtDatasource As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtRatio_HG As System.Windows.Forms.TextBox
    Friend WithEvents txtRatio_HJ As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtMaxDisc As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnOpen2 As System.Windows.Forms.Button
    Friend WithEvents txtBackup As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboWidth As System.Windows.Forms.ComboBox
    Friend WithEvents txtWidth As System.Windows.Forms.Label
    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents btnOpen3 As System.Windows.Forms.Button
    Friend WithEvents txtBackImage As System.Windows.Forms.TextBox
    Friend WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtDrawCode As System.Windows.Forms.TextBox
    Friend WithEvents chkDrawer As System.Windows.Forms.CheckBox
    Friend WithEvents SwitchJasa As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents SwitchDisc As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents SwitchQty As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents SwitchPrice As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents SwitchPrint As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents SwitchCust_Based As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents SwitchPPN As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cboPrinter2 As System.Windows.Forms.ComboBox
    Friend WithEvents SwitchEmpty As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents SwitchPD As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents txtPortName As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents SP As System.IO.Ports.SerialPort
    Friend WithEvents cboLayout As System.Windows.Forms.ComboBox
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cboFaktur As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents SwitchUpdate As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboAkun As System.Windows.Forms.ComboBox
    Friend WithEvents SwitchMultiLocation As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtTerminal As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtTheme As System.Windows.Forms.TextBox
    Friend WithEvents TabSetting As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents SwitchDouble As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents SwitchHPP As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents SwitchImage As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents SwitchCSP As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents SwitchFaster As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents SwitchStock As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents SwitchPopulateCombo As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents SwitchAutoUpdate As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtPPN_Val As System.Windows.Forms.TextBox
End Class
