<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class R_Daftar_Produk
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(R_Daftar_Produk))
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.chkAllJenis = New System.Windows.Forms.CheckBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.cboJenis = New System.Windows.Forms.ComboBox()
    Me.btnRefresh = New System.Windows.Forms.Button()
    Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
    Me.CR = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
    Me.GroupBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
    Me.GroupBox1.Controls.Add(Me.chkAllJenis)
    Me.GroupBox1.Controls.Add(Me.Label3)
    Me.GroupBox1.Controls.Add(Me.cboJenis)
    Me.GroupBox1.Controls.Add(Me.btnRefresh)
    Me.GroupBox1.Location = New System.Drawing.Point(2, -3)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(132, 529)
    Me.GroupBox1.TabIndex = 4
    Me.GroupBox1.TabStop = False
    '
    'chkAllJenis
    '
    Me.chkAllJenis.AutoSize = True
    Me.chkAllJenis.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkAllJenis.Location = New System.Drawing.Point(6, 59)
    Me.chkAllJenis.Name = "chkAllJenis"
    Me.chkAllJenis.Size = New System.Drawing.Size(88, 17)
    Me.chkAllJenis.TabIndex = 253
    Me.chkAllJenis.Text = "Semua Jenis"
    Me.chkAllJenis.UseVisualStyleBackColor = True
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(4, 16)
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
    Me.cboJenis.Location = New System.Drawing.Point(6, 32)
    Me.cboJenis.Name = "cboJenis"
    Me.cboJenis.Size = New System.Drawing.Size(120, 21)
    Me.cboJenis.TabIndex = 150
    '
    'btnRefresh
    '
    Me.btnRefresh.BackColor = System.Drawing.SystemColors.Control
    Me.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnRefresh.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnRefresh.ForeColor = System.Drawing.Color.Black
    Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
    Me.btnRefresh.Location = New System.Drawing.Point(0, 98)
    Me.btnRefresh.Name = "btnRefresh"
    Me.btnRefresh.Size = New System.Drawing.Size(119, 39)
    Me.btnRefresh.TabIndex = 149
    Me.btnRefresh.Text = "Preview"
    Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.btnRefresh.UseVisualStyleBackColor = True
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
    Me.CR.Size = New System.Drawing.Size(1094, 521)
    Me.CR.TabIndex = 148
    Me.CR.ViewTimeSelectionFormula = ""
    '
    'Daftar_Produk
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1234, 528)
    Me.Controls.Add(Me.CR)
    Me.Controls.Add(Me.GroupBox1)
    Me.DoubleBuffered = True
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "Daftar_Produk"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "Daftar Produk"
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents btnRefresh As System.Windows.Forms.Button
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents cboJenis As System.Windows.Forms.ComboBox
  Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
  Friend WithEvents CR As CrystalDecisions.Windows.Forms.CrystalReportViewer
  Friend WithEvents chkAllJenis As System.Windows.Forms.CheckBox
End Class
