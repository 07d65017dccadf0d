<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Import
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog_Import))
        Me.btnImport = New System.Windows.Forms.Button
        Me.rdoReplace = New System.Windows.Forms.RadioButton
        Me.rdoAdd = New System.Windows.Forms.RadioButton
        Me.ImportFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.CSVImport = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'btnImport
        '
        Me.btnImport.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.Image = CType(resources.GetObject("btnImport.Image"), System.Drawing.Image)
        Me.btnImport.Location = New System.Drawing.Point(12, 90)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(391, 54)
        Me.btnImport.TabIndex = 265
        Me.btnImport.Text = "Import Barang"
        Me.btnImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'rdoReplace
        '
        Me.rdoReplace.AutoSize = True
        Me.rdoReplace.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoReplace.Location = New System.Drawing.Point(12, 50)
        Me.rdoReplace.Name = "rdoReplace"
        Me.rdoReplace.Size = New System.Drawing.Size(402, 19)
        Me.rdoReplace.TabIndex = 266
        Me.rdoReplace.Text = "Replace : Gantikan semua barang dengan data baru yang akan diimport"
        Me.rdoReplace.UseVisualStyleBackColor = True
        '
        'rdoAdd
        '
        Me.rdoAdd.AutoSize = True
        Me.rdoAdd.Checked = True
        Me.rdoAdd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoAdd.Location = New System.Drawing.Point(12, 25)
        Me.rdoAdd.Name = "rdoAdd"
        Me.rdoAdd.Size = New System.Drawing.Size(361, 19)
        Me.rdoAdd.TabIndex = 267
        Me.rdoAdd.TabStop = True
        Me.rdoAdd.Text = "Add : Tambahkan barang dengan data baru yang akan diimport"
        Me.rdoAdd.UseVisualStyleBackColor = True
        '
        'ImportFileDialog
        '
        Me.ImportFileDialog.Filter = "Microsoft Excel (*.xls)|*.xls"
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'CSVImport
        '
        Me.CSVImport.Filter = "CSV (*.csv)|*.csv"
        '
        'Dialog_Import
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 159)
        Me.Controls.Add(Me.rdoAdd)
        Me.Controls.Add(Me.rdoReplace)
        Me.Controls.Add(Me.btnImport)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Import"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dialog_Import"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents rdoReplace As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAdd As System.Windows.Forms.RadioButton
    Friend WithEvents ImportFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents CSVImport As System.Windows.Forms.OpenFileDialog
End Class
