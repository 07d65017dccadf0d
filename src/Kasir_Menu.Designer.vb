<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Kasir_Menu
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Kasir_Menu))
        Me.btnSales = New System.Windows.Forms.Button
        Me.IconList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnSwitch = New System.Windows.Forms.Button
        Me.btnReport = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnSales
        '
        Me.btnSales.BackColor = System.Drawing.Color.Yellow
        Me.btnSales.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSales.FlatAppearance.BorderSize = 0
        Me.btnSales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSales.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSales.ImageIndex = 2
        Me.btnSales.ImageList = Me.IconList
        Me.btnSales.Location = New System.Drawing.Point(210, 12)
        Me.btnSales.Name = "btnSales"
        Me.btnSales.Size = New System.Drawing.Size(200, 200)
        Me.btnSales.TabIndex = 2
        Me.btnSales.Text = "Penjualan"
        Me.btnSales.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSales.UseVisualStyleBackColor = False
        '
        'IconList
        '
        Me.IconList.ImageStream = CType(resources.GetObject("IconList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconList.Images.SetKeyName(0, "close_window-128.png")
        Me.IconList.Images.SetKeyName(1, "settings-256.png")
        Me.IconList.Images.SetKeyName(2, "sale-128.png")
        Me.IconList.Images.SetKeyName(3, "purchase_order-128.png")
        Me.IconList.Images.SetKeyName(4, "switch-128.png")
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Red
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExit.FlatAppearance.BorderSize = 0
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ImageIndex = 0
        Me.btnExit.ImageList = Me.IconList
        Me.btnExit.Location = New System.Drawing.Point(436, 237)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(200, 200)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Keluar"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnSwitch
        '
        Me.btnSwitch.BackColor = System.Drawing.Color.Purple
        Me.btnSwitch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSwitch.FlatAppearance.BorderSize = 0
        Me.btnSwitch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSwitch.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSwitch.ImageIndex = 1
        Me.btnSwitch.ImageList = Me.IconList
        Me.btnSwitch.Location = New System.Drawing.Point(210, 237)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(200, 200)
        Me.btnSwitch.TabIndex = 4
        Me.btnSwitch.Text = "Switch To Advance Mode"
        Me.btnSwitch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSwitch.UseVisualStyleBackColor = False
        '
        'btnReport
        '
        Me.btnReport.BackColor = System.Drawing.Color.Lime
        Me.btnReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReport.FlatAppearance.BorderSize = 0
        Me.btnReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReport.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReport.ImageIndex = 3
        Me.btnReport.ImageList = Me.IconList
        Me.btnReport.Location = New System.Drawing.Point(436, 12)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(200, 200)
        Me.btnReport.TabIndex = 5
        Me.btnReport.Text = "Laporan"
        Me.btnReport.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnReport.UseVisualStyleBackColor = False
        '
        'Kasir_Menu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DodgerBlue
        Me.ClientSize = New System.Drawing.Size(819, 462)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.btnSwitch)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSales)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Kasir_Menu"
        Me.Text = "Kasir"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSales As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnSwitch As System.Windows.Forms.Button
    Friend WithEvents IconList As System.Windows.Forms.ImageList
    Friend WithEvents btnReport As System.Windows.Forms.Button
End Class
