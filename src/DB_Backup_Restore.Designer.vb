<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DB_Backup_Restore
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DB_Backup_Restore))
        Me.PB = New System.Windows.Forms.ProgressBar
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.btnCleaner = New System.Windows.Forms.Button
        Me.btnUpdate_Database = New System.Windows.Forms.Button
        Me.btnQuery = New System.Windows.Forms.Button
        Me.btnRestore = New System.Windows.Forms.Button
        Me.btnbackup = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PB
        '
        Me.PB.Location = New System.Drawing.Point(15, 230)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(317, 23)
        Me.PB.TabIndex = 10
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "Bakup files (*.Bak)|*.Bak"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "Bakup files (*.Bak)|*.Bak"
        '
        'Timer
        '
        Me.Timer.Interval = 50
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'btnCleaner
        '
        Me.btnCleaner.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCleaner.Image = CType(resources.GetObject("btnCleaner.Image"), System.Drawing.Image)
        Me.btnCleaner.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCleaner.Location = New System.Drawing.Point(99, 127)
        Me.btnCleaner.Name = "btnCleaner"
        Me.btnCleaner.Size = New System.Drawing.Size(140, 38)
        Me.btnCleaner.TabIndex = 26
        Me.btnCleaner.Text = "History Cleaner"
        Me.btnCleaner.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCleaner.UseVisualStyleBackColor = True
        '
        'btnUpdate_Database
        '
        Me.btnUpdate_Database.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdate_Database.Image = CType(resources.GetObject("btnUpdate_Database.Image"), System.Drawing.Image)
        Me.btnUpdate_Database.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdate_Database.Location = New System.Drawing.Point(73, 171)
        Me.btnUpdate_Database.Name = "btnUpdate_Database"
        Me.btnUpdate_Database.Size = New System.Drawing.Size(189, 53)
        Me.btnUpdate_Database.TabIndex = 25
        Me.btnUpdate_Database.Text = "Run Database Update"
        Me.btnUpdate_Database.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUpdate_Database.UseVisualStyleBackColor = True
        '
        'btnQuery
        '
        Me.btnQuery.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuery.Image = CType(resources.GetObject("btnQuery.Image"), System.Drawing.Image)
        Me.btnQuery.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuery.Location = New System.Drawing.Point(99, 75)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(140, 46)
        Me.btnQuery.TabIndex = 24
        Me.btnQuery.Text = "Run Query"
        Me.btnQuery.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuery.UseVisualStyleBackColor = True
        '
        'btnRestore
        '
        Me.btnRestore.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRestore.Image = CType(resources.GetObject("btnRestore.Image"), System.Drawing.Image)
        Me.btnRestore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRestore.Location = New System.Drawing.Point(241, 12)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(88, 46)
        Me.btnRestore.TabIndex = 19
        Me.btnRestore.Text = "Restore"
        Me.btnRestore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'btnbackup
        '
        Me.btnbackup.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnbackup.Image = CType(resources.GetObject("btnbackup.Image"), System.Drawing.Image)
        Me.btnbackup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnbackup.Location = New System.Drawing.Point(12, 12)
        Me.btnbackup.Name = "btnbackup"
        Me.btnbackup.Size = New System.Drawing.Size(88, 46)
        Me.btnbackup.TabIndex = 18
        Me.btnbackup.Text = "Backup"
        Me.btnbackup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnbackup.UseVisualStyleBackColor = True
        '
        'DB_Backup_Restore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(341, 262)
        Me.Controls.Add(Me.btnCleaner)
        Me.Controls.Add(Me.btnUpdate_Database)
        Me.Controls.Add(Me.btnQuery)
        Me.Controls.Add(Me.PB)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnbackup)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DB_Backup_Restore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database Maintenance"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnbackup As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents PB As System.Windows.Forms.ProgressBar
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents btnUpdate_Database As System.Windows.Forms.Button
    Friend WithEvents btnCleaner As System.Windows.Forms.Button
End Class
