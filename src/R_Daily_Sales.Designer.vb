<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class R_Daily_Sales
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(R_Daily_Sales))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtTanggal = New System.Windows.Forms.DateTimePicker
        Me.btnSalesGabungan = New System.Windows.Forms.Button
        Me.chkAllLocation = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.btnSales = New System.Windows.Forms.Button
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.CR = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.dtTanggal)
        Me.GroupBox1.Controls.Add(Me.btnSalesGabungan)
        Me.GroupBox1.Controls.Add(Me.chkAllLocation)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboLocation)
        Me.GroupBox1.Controls.Add(Me.btnSales)
        Me.GroupBox1.Location = New System.Drawing.Point(2, -3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(132, 529)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'dtTanggal
        '
        Me.dtTanggal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtTanggal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtTanggal.Location = New System.Drawing.Point(8, 19)
        Me.dtTanggal.Name = "dtTanggal"
        Me.dtTanggal.Size = New System.Drawing.Size(106, 22)
        Me.dtTanggal.TabIndex = 263
        '
        'btnSalesGabungan
        '
        Me.btnSalesGabungan.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalesGabungan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalesGabungan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalesGabungan.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalesGabungan.ForeColor = System.Drawing.Color.Black
        Me.btnSalesGabungan.Image = CType(resources.GetObject("btnSalesGabungan.Image"), System.Drawing.Image)
        Me.btnSalesGabungan.Location = New System.Drawing.Point(8, 168)
        Me.btnSalesGabungan.Name = "btnSalesGabungan"
        Me.btnSalesGabungan.Size = New System.Drawing.Size(119, 61)
        Me.btnSalesGabungan.TabIndex = 261
        Me.btnSalesGabungan.Text = "Tampilkan Gabungan Penjualan"
        Me.btnSalesGabungan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSalesGabungan.UseVisualStyleBackColor = True
        '
        'chkAllLocation
        '
        Me.chkAllLocation.AutoSize = True
        Me.chkAllLocation.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllLocation.Location = New System.Drawing.Point(8, 87)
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
        Me.Label2.Location = New System.Drawing.Point(6, 44)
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
        Me.cboLocation.Location = New System.Drawing.Point(8, 60)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(120, 21)
        Me.cboLocation.TabIndex = 250
        '
        'btnSales
        '
        Me.btnSales.BackColor = System.Drawing.SystemColors.Control
        Me.btnSales.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSales.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSales.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSales.ForeColor = System.Drawing.Color.Black
        Me.btnSales.Image = CType(resources.GetObject("btnSales.Image"), System.Drawing.Image)
        Me.btnSales.Location = New System.Drawing.Point(9, 123)
        Me.btnSales.Name = "btnSales"
        Me.btnSales.Size = New System.Drawing.Size(119, 39)
        Me.btnSales.TabIndex = 149
        Me.btnSales.Text = "Tampilkan Penjualan"
        Me.btnSales.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSales.UseVisualStyleBackColor = True
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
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
        Me.CR.Location = New System.Drawing.Point(140, 5)
        Me.CR.Name = "CR"
        Me.CR.SelectionFormula = ""
        Me.CR.ShowRefreshButton = False
        Me.CR.Size = New System.Drawing.Size(880, 521)
        Me.CR.TabIndex = 148
        Me.CR.ViewTimeSelectionFormula = ""
        '
        'R_Daily_Sales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 528)
        Me.Controls.Add(Me.CR)
        Me.Controls.Add(Me.GroupBox1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "R_Daily_Sales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Daily Sales And Stock"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSales As System.Windows.Forms.Button
    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents chkAllLocation As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents CR As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents btnSalesGabungan As System.Windows.Forms.Button
    Friend WithEvents dtTanggal As System.Windows.Forms.DateTimePicker
End Class
