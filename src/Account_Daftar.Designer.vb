<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Account_Daftar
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
        Me.GroupBox_Akun = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtGID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtHID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtKodeAkun = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNamaAkun = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbNormal = New System.Windows.Forms.ComboBox()
        Me.chkCF = New System.Windows.Forms.CheckBox()
        Me.chkMT = New System.Windows.Forms.CheckBox()
        Me.chkNR = New System.Windows.Forms.CheckBox()
        Me.chkLR = New System.Windows.Forms.CheckBox()
        Me.chkPM = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.GroupBox_Akun.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_Akun
        '
        Me.GroupBox_Akun.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_Akun.Controls.Add(Me.Label1)
        Me.GroupBox_Akun.Controls.Add(Me.txtID)
        Me.GroupBox_Akun.Controls.Add(Me.Label3)
        Me.GroupBox_Akun.Controls.Add(Me.txtGID)
        Me.GroupBox_Akun.Controls.Add(Me.Label4)
        Me.GroupBox_Akun.Controls.Add(Me.txtHID)
        Me.GroupBox_Akun.Controls.Add(Me.Label5)
        Me.GroupBox_Akun.Controls.Add(Me.txtKodeAkun)
        Me.GroupBox_Akun.Controls.Add(Me.Label2)
        Me.GroupBox_Akun.Controls.Add(Me.txtNamaAkun)
        Me.GroupBox_Akun.Controls.Add(Me.Label6)
        Me.GroupBox_Akun.Controls.Add(Me.cmbNormal)
        Me.GroupBox_Akun.Controls.Add(Me.chkCF)
        Me.GroupBox_Akun.Controls.Add(Me.chkMT)
        Me.GroupBox_Akun.Controls.Add(Me.chkNR)
        Me.GroupBox_Akun.Controls.Add(Me.chkLR)
        Me.GroupBox_Akun.Controls.Add(Me.chkPM)
        Me.GroupBox_Akun.Controls.Add(Me.btnSave)
        Me.GroupBox_Akun.Controls.Add(Me.btnCancel)
        Me.GroupBox_Akun.Controls.Add(Me.btnDelete)
        Me.GroupBox_Akun.Location = New System.Drawing.Point(2, -2)
        Me.GroupBox_Akun.Name = "GroupBox_Akun"
        Me.GroupBox_Akun.Size = New System.Drawing.Size(401, 325)
        Me.GroupBox_Akun.TabIndex = 9
        Me.GroupBox_Akun.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 17)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "Category ID"
        '
        'txtID
        '
        Me.txtID.Enabled = False
        Me.txtID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.Location = New System.Drawing.Point(116, 13)
        Me.txtID.MaxLength = 1
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(17, 25)
        Me.txtID.TabIndex = 101
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 17)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "Group ID"
        '
        'txtGID
        '
        Me.txtGID.Enabled = False
        Me.txtGID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGID.Location = New System.Drawing.Point(116, 44)
        Me.txtGID.MaxLength = 2
        Me.txtGID.Name = "txtGID"
        Me.txtGID.Size = New System.Drawing.Size(28, 25)
        Me.txtGID.TabIndex = 103
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 17)
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "Header ID"
        '
        'txtHID
        '
        Me.txtHID.Enabled = False
        Me.txtHID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHID.Location = New System.Drawing.Point(116, 75)
        Me.txtHID.MaxLength = 6
        Me.txtHID.Name = "txtHID"
        Me.txtHID.Size = New System.Drawing.Size(58, 25)
        Me.txtHID.TabIndex = 105
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 109)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 17)
        Me.Label5.TabIndex = 106
        Me.Label5.Text = "Kode Akun"
        '
        'txtKodeAkun
        '
        Me.txtKodeAkun.Enabled = False
        Me.txtKodeAkun.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKodeAkun.Location = New System.Drawing.Point(116, 106)
        Me.txtKodeAkun.MaxLength = 10
        Me.txtKodeAkun.Name = "txtKodeAkun"
        Me.txtKodeAkun.Size = New System.Drawing.Size(90, 25)
        Me.txtKodeAkun.TabIndex = 107
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 17)
        Me.Label2.TabIndex = 108
        Me.Label2.Text = "Nama Akun"
        '
        'txtNamaAkun
        '
        Me.txtNamaAkun.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNamaAkun.Location = New System.Drawing.Point(116, 137)
        Me.txtNamaAkun.Name = "txtNamaAkun"
        Me.txtNamaAkun.Size = New System.Drawing.Size(279, 25)
        Me.txtNamaAkun.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 171)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 17)
        Me.Label6.TabIndex = 109
        Me.Label6.Text = "Posisi Normal"
        '
        'cmbNormal
        '
        Me.cmbNormal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNormal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNormal.FormattingEnabled = True
        Me.cmbNormal.Items.AddRange(New Object() {"Debet", "Kredit"})
        Me.cmbNormal.Location = New System.Drawing.Point(116, 168)
        Me.cmbNormal.Name = "cmbNormal"
        Me.cmbNormal.Size = New System.Drawing.Size(90, 25)
        Me.cmbNormal.TabIndex = 2
        '
        'chkCF
        '
        Me.chkCF.AutoSize = True
        Me.chkCF.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCF.Location = New System.Drawing.Point(116, 200)
        Me.chkCF.Name = "chkCF"
        Me.chkCF.Size = New System.Drawing.Size(120, 21)
        Me.chkCF.TabIndex = 3
        Me.chkCF.Text = "Kas / Bank"
        Me.chkCF.UseVisualStyleBackColor = True
        '
        'chkMT
        '
        Me.chkMT.AutoSize = True
        Me.chkMT.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMT.Location = New System.Drawing.Point(116, 225)
        Me.chkMT.Name = "chkMT"
        Me.chkMT.Size = New System.Drawing.Size(120, 21)
        Me.chkMT.TabIndex = 4
        Me.chkMT.Text = "Mutasi Kas / Bank"
        Me.chkMT.UseVisualStyleBackColor = True
        '
        'chkNR
        '
        Me.chkNR.AutoSize = True
        Me.chkNR.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNR.Location = New System.Drawing.Point(236, 200)
        Me.chkNR.Name = "chkNR"
        Me.chkNR.Size = New System.Drawing.Size(120, 21)
        Me.chkNR.TabIndex = 5
        Me.chkNR.Text = "Neraca"
        Me.chkNR.UseVisualStyleBackColor = True
        '
        'chkLR
        '
        Me.chkLR.AutoSize = True
        Me.chkLR.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLR.Location = New System.Drawing.Point(236, 225)
        Me.chkLR.Name = "chkLR"
        Me.chkLR.Size = New System.Drawing.Size(120, 21)
        Me.chkLR.TabIndex = 6
        Me.chkLR.Text = "Laba Rugi"
        Me.chkLR.UseVisualStyleBackColor = True
        '
        'chkPM
        '
        Me.chkPM.AutoSize = True
        Me.chkPM.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPM.Location = New System.Drawing.Point(116, 250)
        Me.chkPM.Name = "chkPM"
        Me.chkPM.Size = New System.Drawing.Size(120, 21)
        Me.chkPM.TabIndex = 7
        Me.chkPM.Text = "Perubahan Modal"
        Me.chkPM.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(231, 287)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(54, 30)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(291, 287)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 30)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDelete.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(345, 287)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(50, 30)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'Account_Daftar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(405, 326)
        Me.Controls.Add(Me.GroupBox_Akun)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Account_Daftar"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Account_Daftar"
        Me.GroupBox_Akun.ResumeLayout(False)
        Me.GroupBox_Akun.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_Akun As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtGID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtKodeAkun As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNamaAkun As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbNormal As System.Windows.Forms.ComboBox
    Friend WithEvents chkCF As System.Windows.Forms.CheckBox
    Friend WithEvents chkMT As System.Windows.Forms.CheckBox
    Friend WithEvents chkNR As System.Windows.Forms.CheckBox
    Friend WithEvents chkLR As System.Windows.Forms.CheckBox
    Friend WithEvents chkPM As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
End Class
