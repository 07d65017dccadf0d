<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Sales_Faktur_ReadOnly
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sales_Faktur_ReadOnly))
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.txtSatuanGrosir = New System.Windows.Forms.TextBox
        Me.txtHPP = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.lblUserID = New System.Windows.Forms.Label
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RePrintMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.SimpanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BatalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TutupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCariMember = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCariBarang = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCariOrder = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox = New System.Windows.Forms.GroupBox
        Me.txtJT = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtJW = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtSisa = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtBayar = New System.Windows.Forms.TextBox
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtTotalDisc = New System.Windows.Forms.TextBox
        Me.CR = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblClose = New System.Windows.Forms.LinkLabel
        Me.lblBayar = New System.Windows.Forms.LinkLabel
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.txtJurnal_ID = New System.Windows.Forms.TextBox
        Me.txtTotalHPP = New System.Windows.Forms.TextBox
        Me.grpCustomer = New System.Windows.Forms.GroupBox
        Me.chkGrosir = New System.Windows.Forms.CheckBox
        Me.txtHutang = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtNama_C = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtKode_C = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReprint = New System.Windows.Forms.Button
        Me.grpInfo = New System.Windows.Forms.GroupBox
        Me.txtTotalBrg = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtTotalJasa = New System.Windows.Forms.TextBox
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.DGX = New DevComponents.DotNetBar.Controls.DataGridViewX
        Me.txtGrandTotal = New System.Windows.Forms.Label
        Me.lblNaper = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtNoFak = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.MenuStrip.SuspendLayout()
        Me.GroupBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpCustomer.SuspendLayout()
        Me.grpInfo.SuspendLayout()
        CType(Me.DGX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSatuanGrosir
        '
        Me.txtSatuanGrosir.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSatuanGrosir.Location = New System.Drawing.Point(486, 297)
        Me.txtSatuanGrosir.Name = "txtSatuanGrosir"
        Me.txtSatuanGrosir.Size = New System.Drawing.Size(51, 24)
        Me.txtSatuanGrosir.TabIndex = 15
        Me.txtSatuanGrosir.Text = "Grosir"
        Me.txtSatuanGrosir.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHPP
        '
        Me.txtHPP.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHPP.Location = New System.Drawing.Point(543, 297)
        Me.txtHPP.Name = "txtHPP"
        Me.txtHPP.Size = New System.Drawing.Size(43, 24)
        Me.txtHPP.TabIndex = 18
        Me.txtHPP.Text = "HPP"
        Me.txtHPP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUserName
        '
        Me.lblUserName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblUserName.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.Location = New System.Drawing.Point(890, 166)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(105, 18)
        Me.lblUserName.TabIndex = 21
        Me.lblUserName.Text = "User Name"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUserID
        '
        Me.lblUserID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserID.BackColor = System.Drawing.Color.Transparent
        Me.lblUserID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserID.Location = New System.Drawing.Point(897, 144)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(98, 18)
        Me.lblUserID.TabIndex = 22
        Me.lblUserID.Text = "AD-01"
        Me.lblUserID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ItemToolStripMenuItem, Me.mnuCariMember, Me.mnuCariBarang, Me.mnuCariOrder})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(999, 24)
        Me.MenuStrip.TabIndex = 117
        Me.MenuStrip.Visible = False
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RePrintMenu, Me.SimpanToolStripMenuItem, Me.BatalToolStripMenuItem, Me.TutupToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'RePrintMenu
        '
        Me.RePrintMenu.Enabled = False
        Me.RePrintMenu.Name = "RePrintMenu"
        Me.RePrintMenu.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.RePrintMenu.Size = New System.Drawing.Size(140, 22)
        Me.RePrintMenu.Text = "Re Print"
        '
        'SimpanToolStripMenuItem
        '
        Me.SimpanToolStripMenuItem.Enabled = False
        Me.SimpanToolStripMenuItem.Name = "SimpanToolStripMenuItem"
        Me.SimpanToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.SimpanToolStripMenuItem.Text = "Simpan"
        '
        'BatalToolStripMenuItem
        '
        Me.BatalToolStripMenuItem.Name = "BatalToolStripMenuItem"
        Me.BatalToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.BatalToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.BatalToolStripMenuItem.Text = "Batal"
        '
        'TutupToolStripMenuItem
        '
        Me.TutupToolStripMenuItem.Name = "TutupToolStripMenuItem"
        Me.TutupToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.TutupToolStripMenuItem.Text = "Tutup"
        '
        'ItemToolStripMenuItem
        '
        Me.ItemToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem})
        Me.ItemToolStripMenuItem.Name = "ItemToolStripMenuItem"
        Me.ItemToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.ItemToolStripMenuItem.Text = "Item"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'mnuCariMember
        '
        Me.mnuCariMember.Name = "mnuCariMember"
        Me.mnuCariMember.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuCariMember.Size = New System.Drawing.Size(128, 20)
        Me.mnuCariMember.Text = "ToolStripMenuItem1"
        '
        'mnuCariBarang
        '
        Me.mnuCariBarang.Name = "mnuCariBarang"
        Me.mnuCariBarang.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuCariBarang.Size = New System.Drawing.Size(128, 20)
        Me.mnuCariBarang.Text = "ToolStripMenuItem1"
        '
        'mnuCariOrder
        '
        Me.mnuCariOrder.Name = "mnuCariOrder"
        Me.mnuCariOrder.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuCariOrder.Size = New System.Drawing.Size(128, 20)
        Me.mnuCariOrder.Text = "ToolStripMenuItem1"
        '
        'GroupBox
        '
        Me.GroupBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox.Controls.Add(Me.txtJT)
        Me.GroupBox.Controls.Add(Me.Label13)
        Me.GroupBox.Controls.Add(Me.Label18)
        Me.GroupBox.Controls.Add(Me.txtJW)
        Me.GroupBox.Controls.Add(Me.Label17)
        Me.GroupBox.Controls.Add(Me.Label8)
        Me.GroupBox.Controls.Add(Me.txtSisa)
        Me.GroupBox.Controls.Add(Me.Label7)
        Me.GroupBox.Controls.Add(Me.txtBayar)
        Me.GroupBox.Controls.Add(Me.txtTotal)
        Me.GroupBox.Controls.Add(Me.Label9)
        Me.GroupBox.Controls.Add(Me.Label6)
        Me.GroupBox.Controls.Add(Me.txtTotalDisc)
        Me.GroupBox.Location = New System.Drawing.Point(545, 422)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(450, 136)
        Me.GroupBox.TabIndex = 122
        Me.GroupBox.TabStop = False
        Me.GroupBox.Text = "Info"
        '
        'txtJT
        '
        Me.txtJT.Enabled = False
        Me.txtJT.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJT.Location = New System.Drawing.Point(337, 47)
        Me.txtJT.Name = "txtJT"
        Me.txtJT.Size = New System.Drawing.Size(101, 25)
        Me.txtJT.TabIndex = 134
        Me.txtJT.TabStop = False
        Me.txtJT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(263, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 17)
        Me.Label13.TabIndex = 133
        Me.Label13.Text = "J. Tempo"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(408, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 17)
        Me.Label18.TabIndex = 132
        Me.Label18.Text = "Hari"
        '
        'txtJW
        '
        Me.txtJW.Enabled = False
        Me.txtJW.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJW.ForeColor = System.Drawing.Color.Black
        Me.txtJW.Location = New System.Drawing.Point(337, 19)
        Me.txtJW.Name = "txtJW"
        Me.txtJW.Size = New System.Drawing.Size(65, 25)
        Me.txtJW.TabIndex = 131
        Me.txtJW.TabStop = False
        Me.txtJW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(256, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(66, 17)
        Me.Label17.TabIndex = 130
        Me.Label17.Text = "Pelunasan"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(14, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 17)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = "Sisa"
        '
        'txtSisa
        '
        Me.txtSisa.Enabled = False
        Me.txtSisa.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSisa.ForeColor = System.Drawing.Color.Black
        Me.txtSisa.Location = New System.Drawing.Point(106, 103)
        Me.txtSisa.Name = "txtSisa"
        Me.txtSisa.Size = New System.Drawing.Size(145, 25)
        Me.txtSisa.TabIndex = 128
        Me.txtSisa.TabStop = False
        Me.txtSisa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(14, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 17)
        Me.Label7.TabIndex = 127
        Me.Label7.Text = "Bayar"
        '
        'txtBayar
        '
        Me.txtBayar.Enabled = False
        Me.txtBayar.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBayar.ForeColor = System.Drawing.Color.Black
        Me.txtBayar.Location = New System.Drawing.Point(106, 75)
        Me.txtBayar.Name = "txtBayar"
        Me.txtBayar.Size = New System.Drawing.Size(145, 25)
        Me.txtBayar.TabIndex = 126
        Me.txtBayar.TabStop = False
        Me.txtBayar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal
        '
        Me.txtTotal.Enabled = False
        Me.txtTotal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(106, 19)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(145, 25)
        Me.txtTotal.TabIndex = 125
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(14, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 17)
        Me.Label9.TabIndex = 124
        Me.Label9.Text = "Total"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 17)
        Me.Label6.TabIndex = 123
        Me.Label6.Text = "Discount"
        '
        'txtTotalDisc
        '
        Me.txtTotalDisc.Enabled = False
        Me.txtTotalDisc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalDisc.ForeColor = System.Drawing.Color.Red
        Me.txtTotalDisc.Location = New System.Drawing.Point(106, 47)
        Me.txtTotalDisc.Name = "txtTotalDisc"
        Me.txtTotalDisc.Size = New System.Drawing.Size(145, 25)
        Me.txtTotalDisc.TabIndex = 122
        Me.txtTotalDisc.TabStop = False
        Me.txtTotalDisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CR
        '
        Me.CR.ActiveViewIndex = -1
        Me.CR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CR.DisplayGroupTree = False
        Me.CR.Location = New System.Drawing.Point(4, 367)
        Me.CR.Name = "CR"
        Me.CR.SelectionFormula = ""
        Me.CR.Size = New System.Drawing.Size(60, 39)
        Me.CR.TabIndex = 150
        Me.CR.ViewTimeSelectionFormula = ""
        Me.CR.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblClose)
        Me.GroupBox1.Controls.Add(Me.lblBayar)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(1, 422)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(180, 136)
        Me.GroupBox1.TabIndex = 123
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Keyboard Sortcuts"
        '
        'lblClose
        '
        Me.lblClose.AutoSize = True
        Me.lblClose.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblClose.Location = New System.Drawing.Point(6, 36)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(77, 17)
        Me.lblClose.TabIndex = 135
        Me.lblClose.TabStop = True
        Me.lblClose.Text = "Esc  : Tutup"
        Me.lblClose.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lblBayar
        '
        Me.lblBayar.AutoSize = True
        Me.lblBayar.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBayar.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblBayar.Location = New System.Drawing.Point(6, 19)
        Me.lblBayar.Name = "lblBayar"
        Me.lblBayar.Size = New System.Drawing.Size(106, 17)
        Me.lblBayar.TabIndex = 134
        Me.lblBayar.TabStop = True
        Me.lblBayar.Text = "F12 : Print Ulang"
        Me.lblBayar.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lblTime
        '
        Me.lblTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.Location = New System.Drawing.Point(187, 525)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(131, 27)
        Me.lblTime.TabIndex = 2
        Me.lblTime.Text = "Time"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate
        '
        Me.lblDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(187, 489)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(131, 36)
        Me.lblDate.TabIndex = 1
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtJurnal_ID
        '
        Me.txtJurnal_ID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJurnal_ID.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJurnal_ID.Location = New System.Drawing.Point(351, 352)
        Me.txtJurnal_ID.MaximumSize = New System.Drawing.Size(165, 30)
        Me.txtJurnal_ID.Name = "txtJurnal_ID"
        Me.txtJurnal_ID.Size = New System.Drawing.Size(0, 27)
        Me.txtJurnal_ID.TabIndex = 126
        Me.txtJurnal_ID.TabStop = False
        Me.txtJurnal_ID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTotalHPP
        '
        Me.txtTotalHPP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalHPP.Enabled = False
        Me.txtTotalHPP.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalHPP.Location = New System.Drawing.Point(520, 352)
        Me.txtTotalHPP.MaximumSize = New System.Drawing.Size(165, 4)
        Me.txtTotalHPP.Name = "txtTotalHPP"
        Me.txtTotalHPP.Size = New System.Drawing.Size(0, 27)
        Me.txtTotalHPP.TabIndex = 136
        Me.txtTotalHPP.TabStop = False
        Me.txtTotalHPP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grpCustomer
        '
        Me.grpCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCustomer.BackColor = System.Drawing.Color.Transparent
        Me.grpCustomer.Controls.Add(Me.chkGrosir)
        Me.grpCustomer.Controls.Add(Me.txtHutang)
        Me.grpCustomer.Controls.Add(Me.Label14)
        Me.grpCustomer.Controls.Add(Me.txtNama_C)
        Me.grpCustomer.Controls.Add(Me.Label15)
        Me.grpCustomer.Controls.Add(Me.txtKode_C)
        Me.grpCustomer.Controls.Add(Me.Label16)
        Me.grpCustomer.Location = New System.Drawing.Point(579, 47)
        Me.grpCustomer.Name = "grpCustomer"
        Me.grpCustomer.Size = New System.Drawing.Size(298, 137)
        Me.grpCustomer.TabIndex = 134
        Me.grpCustomer.TabStop = False
        Me.grpCustomer.Text = "Member"
        '
        'chkGrosir
        '
        Me.chkGrosir.AutoSize = True
        Me.chkGrosir.Enabled = False
        Me.chkGrosir.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGrosir.Location = New System.Drawing.Point(273, 109)
        Me.chkGrosir.Name = "chkGrosir"
        Me.chkGrosir.Size = New System.Drawing.Size(15, 14)
        Me.chkGrosir.TabIndex = 137
        Me.chkGrosir.UseVisualStyleBackColor = True
        '
        'txtHutang
        '
        Me.txtHutang.Enabled = False
        Me.txtHutang.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtHutang.Location = New System.Drawing.Point(125, 73)
        Me.txtHutang.Name = "txtHutang"
        Me.txtHutang.Size = New System.Drawing.Size(166, 25)
        Me.txtHutang.TabIndex = 134
        Me.txtHutang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label14.Location = New System.Drawing.Point(9, 76)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 17)
        Me.Label14.TabIndex = 133
        Me.Label14.Text = "Saldo Hutang"
        '
        'txtNama_C
        '
        Me.txtNama_C.Enabled = False
        Me.txtNama_C.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNama_C.Location = New System.Drawing.Point(125, 42)
        Me.txtNama_C.Name = "txtNama_C"
        Me.txtNama_C.Size = New System.Drawing.Size(166, 25)
        Me.txtNama_C.TabIndex = 132
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label15.Location = New System.Drawing.Point(9, 45)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(43, 17)
        Me.Label15.TabIndex = 131
        Me.Label15.Text = "Nama"
        '
        'txtKode_C
        '
        Me.txtKode_C.Enabled = False
        Me.txtKode_C.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtKode_C.Location = New System.Drawing.Point(125, 12)
        Me.txtKode_C.MaxLength = 8
        Me.txtKode_C.Name = "txtKode_C"
        Me.txtKode_C.Size = New System.Drawing.Size(165, 25)
        Me.txtKode_C.TabIndex = 130
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label16.Location = New System.Drawing.Point(9, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 17)
        Me.Label16.TabIndex = 129
        Me.Label16.Text = "Kode"
        '
        'Timer
        '
        Me.Timer.Enabled = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(932, 53)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(66, 44)
        Me.btnClose.TabIndex = 112
        Me.btnClose.Text = "&Tutup"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReprint
        '
        Me.btnReprint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReprint.BackColor = System.Drawing.SystemColors.Control
        Me.btnReprint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReprint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReprint.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReprint.ForeColor = System.Drawing.Color.Black
        Me.btnReprint.Image = CType(resources.GetObject("btnReprint.Image"), System.Drawing.Image)
        Me.btnReprint.Location = New System.Drawing.Point(932, 97)
        Me.btnReprint.Name = "btnReprint"
        Me.btnReprint.Size = New System.Drawing.Size(66, 48)
        Me.btnReprint.TabIndex = 138
        Me.btnReprint.Text = "&Re Print"
        Me.btnReprint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnReprint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnReprint.UseVisualStyleBackColor = True
        '
        'grpInfo
        '
        Me.grpInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpInfo.BackColor = System.Drawing.Color.Transparent
        Me.grpInfo.Controls.Add(Me.txtTotalBrg)
        Me.grpInfo.Controls.Add(Me.Label19)
        Me.grpInfo.Controls.Add(Me.Label20)
        Me.grpInfo.Controls.Add(Me.txtTotalJasa)
        Me.grpInfo.Location = New System.Drawing.Point(324, 473)
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.Size = New System.Drawing.Size(219, 85)
        Me.grpInfo.TabIndex = 139
        Me.grpInfo.TabStop = False
        Me.grpInfo.Text = "Info"
        '
        'txtTotalBrg
        '
        Me.txtTotalBrg.Enabled = False
        Me.txtTotalBrg.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalBrg.Location = New System.Drawing.Point(66, 24)
        Me.txtTotalBrg.Name = "txtTotalBrg"
        Me.txtTotalBrg.Size = New System.Drawing.Size(137, 25)
        Me.txtTotalBrg.TabIndex = 125
        Me.txtTotalBrg.TabStop = False
        Me.txtTotalBrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(4, 27)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(49, 17)
        Me.Label19.TabIndex = 124
        Me.Label19.Text = "Barang"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(4, 53)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(33, 17)
        Me.Label20.TabIndex = 123
        Me.Label20.Text = "Jasa"
        '
        'txtTotalJasa
        '
        Me.txtTotalJasa.Enabled = False
        Me.txtTotalJasa.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalJasa.ForeColor = System.Drawing.Color.Red
        Me.txtTotalJasa.Location = New System.Drawing.Point(66, 52)
        Me.txtTotalJasa.Name = "txtTotalJasa"
        Me.txtTotalJasa.Size = New System.Drawing.Size(137, 25)
        Me.txtTotalJasa.TabIndex = 122
        Me.txtTotalJasa.TabStop = False
        Me.txtTotalJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'DGX
        '
        Me.DGX.AllowUserToAddRows = False
        Me.DGX.AllowUserToDeleteRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.DGX.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.DGX.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGX.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGX.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGX.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DGX.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGX.DefaultCellStyle = DataGridViewCellStyle13
        Me.DGX.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGX.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DGX.Location = New System.Drawing.Point(1, 190)
        Me.DGX.Name = "DGX"
        Me.DGX.Size = New System.Drawing.Size(997, 226)
        Me.DGX.TabIndex = 151
        '
        'txtGrandTotal
        '
        Me.txtGrandTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGrandTotal.BackColor = System.Drawing.Color.White
        Me.txtGrandTotal.Font = New System.Drawing.Font("Segoe UI Semibold", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrandTotal.Location = New System.Drawing.Point(579, 4)
        Me.txtGrandTotal.Name = "txtGrandTotal"
        Me.txtGrandTotal.Size = New System.Drawing.Size(416, 40)
        Me.txtGrandTotal.TabIndex = 152
        Me.txtGrandTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNaper
        '
        Me.lblNaper.BackColor = System.Drawing.Color.Transparent
        Me.lblNaper.Font = New System.Drawing.Font("Segoe UI Semibold", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNaper.Location = New System.Drawing.Point(1, 4)
        Me.lblNaper.Name = "lblNaper"
        Me.lblNaper.Size = New System.Drawing.Size(568, 40)
        Me.lblNaper.TabIndex = 137
        Me.lblNaper.Text = "NAPER"
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Segoe UI Semibold", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(187, 430)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(352, 40)
        Me.Label11.TabIndex = 153
        Me.Label11.Text = "PENJUALAN"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtNoFak
        '
        Me.txtNoFak.Enabled = False
        Me.txtNoFak.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNoFak.Location = New System.Drawing.Point(97, 159)
        Me.txtNoFak.Name = "txtNoFak"
        Me.txtNoFak.Size = New System.Drawing.Size(138, 25)
        Me.txtNoFak.TabIndex = 155
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(3, 162)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 17)
        Me.Label1.TabIndex = 154
        Me.Label1.Text = "No. Faktur"
        '
        'Sales_Faktur_ReadOnly
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(999, 561)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtNoFak)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.DGX)
        Me.Controls.Add(Me.CR)
        Me.Controls.Add(Me.grpInfo)
        Me.Controls.Add(Me.btnReprint)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.grpCustomer)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox)
        Me.Controls.Add(Me.lblUserID)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.txtTotalHPP)
        Me.Controls.Add(Me.txtJurnal_ID)
        Me.Controls.Add(Me.txtHPP)
        Me.Controls.Add(Me.txtSatuanGrosir)
        Me.Controls.Add(Me.lblNaper)
        Me.Controls.Add(Me.txtGrandTotal)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "Sales_Faktur_ReadOnly"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Penjualan dengan Faktur"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.GroupBox.ResumeLayout(False)
        Me.GroupBox.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpCustomer.ResumeLayout(False)
        Me.grpCustomer.PerformLayout()
        Me.grpInfo.ResumeLayout(False)
        Me.grpInfo.PerformLayout()
        CType(Me.DGX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSatuanGrosir As System.Windows.Forms.TextBox
    Friend WithEvents txtHPP As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RePrintMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SimpanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BatalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TutupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSisa As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBayar As System.Windows.Forms.TextBox
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTotalDisc As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents grpCustomer As System.Windows.Forms.GroupBox
    Friend WithEvents txtHutang As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNama_C As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtKode_C As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents txtJurnal_ID As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalHPP As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtJW As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnReprint As System.Windows.Forms.Button
    Friend WithEvents txtJT As System.Windows.Forms.TextBox
    Friend WithEvents CR As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents grpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtTotalBrg As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtTotalJasa As System.Windows.Forms.TextBox
    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents DGX As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents lblClose As System.Windows.Forms.LinkLabel
    Friend WithEvents lblBayar As System.Windows.Forms.LinkLabel
    Friend WithEvents txtGrandTotal As System.Windows.Forms.Label
    Friend WithEvents lblNaper As System.Windows.Forms.Label
    Friend WithEvents chkGrosir As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents mnuCariMember As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCariBarang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCariOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtNoFak As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
