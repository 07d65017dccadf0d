<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class R_Stock_Periodic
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(R_Stock_Periodic))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnKartuStock = New System.Windows.Forms.Button
        Me.chkCompact = New System.Windows.Forms.CheckBox
        Me.btnProcess = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnStock_Without_Location = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtSampai = New System.Windows.Forms.DateTimePicker
        Me.chkEmpty = New System.Windows.Forms.CheckBox
        Me.chkAllJenis = New System.Windows.Forms.CheckBox
        Me.dtDari = New System.Windows.Forms.DateTimePicker
        Me.chkAllLocation = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboJenis = New System.Windows.Forms.ComboBox
        Me.btnStock = New System.Windows.Forms.Button
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.CR = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.PB = New System.Windows.Forms.ProgressBar
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnKartuStock)
        Me.GroupBox1.Controls.Add(Me.chkCompact)
        Me.GroupBox1.Controls.Add(Me.btnProcess)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnStock_Without_Location)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.dtSampai)
        Me.GroupBox1.Controls.Add(Me.chkEmpty)
        Me.GroupBox1.Controls.Add(Me.chkAllJenis)
        Me.GroupBox1.Controls.Add(Me.dtDari)
        Me.GroupBox1.Controls.Add(Me.chkAllLocation)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboLocation)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboJenis)
        Me.GroupBox1.Controls.Add(Me.btnStock)
        Me.GroupBox1.Location = New System.Drawing.Point(2, -3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(132, 529)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'btnKartuStock
        '
        Me.btnKartuStock.BackColor = System.Drawing.SystemColors.Control
        Me.btnKartuStock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnKartuStock.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKartuStock.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKartuStock.ForeColor = System.Drawing.Color.Black
        Me.btnKartuStock.Image = CType(resources.GetObject("btnKartuStock.Image"), System.Drawing.Image)
        Me.btnKartuStock.Location = New System.Drawing.Point(10, 467)
        Me.btnKartuStock.Name = "btnKartuStock"
        Me.btnKartuStock.Size = New System.Drawing.Size(119, 39)
        Me.btnKartuStock.TabIndex = 266
        Me.btnKartuStock.Text = "Kartu Stock"
        Me.btnKartuStock.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnKartuStock.UseVisualStyleBackColor = True
        '
        'chkCompact
        '
        Me.chkCompact.AutoSize = True
        Me.chkCompact.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCompact.Location = New System.Drawing.Point(9, 298)
        Me.chkCompact.Name = "chkCompact"
        Me.chkCompact.Size = New System.Drawing.Size(99, 17)
        Me.chkCompact.TabIndex = 265
        Me.chkCompact.Text = "Compact View"
        Me.chkCompact.UseVisualStyleBackColor = True
        '
        'btnProcess
        '
        Me.btnProcess.BackColor = System.Drawing.SystemColors.Control
        Me.btnProcess.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProcess.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnProcess.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProcess.ForeColor = System.Drawing.Color.Black
        Me.btnProcess.Image = CType(resources.GetObject("btnProcess.Image"), System.Drawing.Image)
        Me.btnProcess.Location = New System.Drawing.Point(10, 321)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(119, 39)
        Me.btnProcess.TabIndex = 264
        Me.btnProcess.Text = "Proses Data"
        Me.btnProcess.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 263
        Me.Label1.Text = "Sampai :"
        '
        'btnStock_Without_Location
        '
        Me.btnStock_Without_Location.BackColor = System.Drawing.SystemColors.Control
        Me.btnStock_Without_Location.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStock_Without_Location.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStock_Without_Location.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStock_Without_Location.ForeColor = System.Drawing.Color.Black
        Me.btnStock_Without_Location.Image = CType(resources.GetObject("btnStock_Without_Location.Image"), System.Drawing.Image)
        Me.btnStock_Without_Location.Location = New System.Drawing.Point(10, 411)
        Me.btnStock_Without_Location.Name = "btnStock_Without_Location"
        Me.btnStock_Without_Location.Size = New System.Drawing.Size(119, 50)
        Me.btnStock_Without_Location.TabIndex = 257
        Me.btnStock_Without_Location.Text = "Tampilkan Stock Gabungan Semua Lokasi"
        Me.btnStock_Without_Location.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnStock_Without_Location.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 262
        Me.Label4.Text = "Periode :"
        '
        'dtSampai
        '
        Me.dtSampai.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtSampai.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtSampai.Location = New System.Drawing.Point(9, 76)
        Me.dtSampai.Name = "dtSampai"
        Me.dtSampai.Size = New System.Drawing.Size(106, 22)
        Me.dtSampai.TabIndex = 261
        '
        'chkEmpty
        '
        Me.chkEmpty.AutoEllipsis = True
        Me.chkEmpty.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmpty.Location = New System.Drawing.Point(9, 249)
        Me.chkEmpty.Name = "chkEmpty"
        Me.chkEmpty.Size = New System.Drawing.Size(119, 43)
        Me.chkEmpty.TabIndex = 254
        Me.chkEmpty.Text = "Tampilkan Stock Kosong Tanpa Transaksi"
        Me.chkEmpty.UseVisualStyleBackColor = True
        '
        'chkAllJenis
        '
        Me.chkAllJenis.AutoSize = True
        Me.chkAllJenis.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllJenis.Location = New System.Drawing.Point(9, 226)
        Me.chkAllJenis.Name = "chkAllJenis"
        Me.chkAllJenis.Size = New System.Drawing.Size(88, 17)
        Me.chkAllJenis.TabIndex = 253
        Me.chkAllJenis.Text = "Semua Jenis"
        Me.chkAllJenis.UseVisualStyleBackColor = True
        '
        'dtDari
        '
        Me.dtDari.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtDari.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtDari.Location = New System.Drawing.Point(9, 32)
        Me.dtDari.Name = "dtDari"
        Me.dtDari.Size = New System.Drawing.Size(106, 22)
        Me.dtDari.TabIndex = 260
        '
        'chkAllLocation
        '
        Me.chkAllLocation.AutoSize = True
        Me.chkAllLocation.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllLocation.Location = New System.Drawing.Point(9, 152)
        Me.chkAllLocation.Name = "chkAllLocation"
        Me.chkAllLocation.Size = New System.Drawing.Size(95, 17)
        Me.chkAllLocation.TabIndex = 252
        Me.chkAllLocation.Text = "Semua Lokasi"
        Me.chkAllLocation.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 251
        Me.Label2.Text = "Lokasi :"
        '
        'cboLocation
        '
        Me.cboLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLocation.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(9, 125)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(120, 21)
        Me.cboLocation.TabIndex = 250
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 183)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 151
        Me.Label3.Text = "Jenis :"
        '
        'cboJenis
        '
        Me.cboJenis.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboJenis.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboJenis.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboJenis.FormattingEnabled = True
        Me.cboJenis.Location = New System.Drawing.Point(9, 199)
        Me.cboJenis.Name = "cboJenis"
        Me.cboJenis.Size = New System.Drawing.Size(120, 21)
        Me.cboJenis.TabIndex = 150
        '
        'btnStock
        '
        Me.btnStock.BackColor = System.Drawing.SystemColors.Control
        Me.btnStock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStock.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStock.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStock.ForeColor = System.Drawing.Color.Black
        Me.btnStock.Image = CType(resources.GetObject("btnStock.Image"), System.Drawing.Image)
        Me.btnStock.Location = New System.Drawing.Point(9, 366)
        Me.btnStock.Name = "btnStock"
        Me.btnStock.Size = New System.Drawing.Size(119, 39)
        Me.btnStock.TabIndex = 149
        Me.btnStock.Text = "Tampilkan Stock"
        Me.btnStock.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnStock.UseVisualStyleBackColor = True
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = CType(7, DevComponents.DotNetBar.eStyle)
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'CR
        '
        Me.CR.ActiveViewIndex = -1
        Me.CR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CR.DisplayGroupTree = False
        Me.CR.Location = New System.Drawing.Point(140, 29)
        Me.CR.Name = "CR"
        Me.CR.SelectionFormula = ""
        Me.CR.ShowRefreshButton = False
        Me.CR.Size = New System.Drawing.Size(880, 497)
        Me.CR.TabIndex = 148
        Me.CR.ViewTimeSelectionFormula = ""
        '
        'PB
        '
        Me.PB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB.Location = New System.Drawing.Point(140, -3)
        Me.PB.Maximum = 680
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(880, 29)
        Me.PB.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PB.TabIndex = 264
        '
        'R_Stock_Periodic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 528)
        Me.Controls.Add(Me.PB)
        Me.Controls.Add(Me.CR)
        Me.Controls.Add(Me.GroupBox1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "R_Stock_Periodic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stock"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnStock As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboJenis As System.Windows.Forms.ComboBox
    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents chkAllLocation As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents CR As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents chkAllJenis As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmpty As System.Windows.Forms.CheckBox
    Friend WithEvents btnStock_Without_Location As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtSampai As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtDari As System.Windows.Forms.DateTimePicker
    Friend WithEvents PB As System.Windows.Forms.ProgressBar
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents chkCompact As System.Windows.Forms.CheckBox
    Friend WithEvents btnKartuStock As System.Windows.Forms.Button
End Class
