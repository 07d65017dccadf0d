' Lists every drive the Scripting FileSystemObject reports, in a window sized and themed to match
' the main MDI window. All the work happens in the Load handler: it caps the form height, applies
' the saved style, then builds a single text block for txtDrives.
Imports Scripting
Imports DevComponents.DotNetBar

Public Class Info

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Define Form dimension
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''' For Form Style ''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        'Form Background Color
        If My.Settings.Style = 0 Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = 1 Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = 2 Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = 3 Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = 4 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 5 Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = 6 Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = 7 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 8 Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = 9 Then Me.BackColor = Color.White
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''' END ''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim fs As FileSystemObject = New FileSystemObjectClass
        Dim d As Drive
        Dim sInfo As New System.Text.StringBuilder

        For Each d In fs.Drives
            sInfo.Append(d.DriveLetter & ":" & vbCrLf & _
                         "  Type:            " & CType(d.DriveType, DriveTypeEnum).ToString & vbCrLf)
            ' Volume details are read only for ready drives. A drive that is not ready shows just
            ' its letter, its type and a Not ready line, and both branches end with the same
            ' separator.
            If d.IsReady Then
                sInfo.Append("  File System:     " & d.FileSystem & vbCrLf & _
                             "  Free Space:      " & d.FreeSpace & vbCrLf & _
                             "  Total Size:      " & d.TotalSize & vbCrLf & _
                             "  Volume Name:     " & d.VolumeName & vbCrLf & _
                             "  Serial Number:   " & d.SerialNumber & vbCrLf & _
                             "--------------------" & vbCrLf)
            Else
                sInfo.Append("  Not ready" & vbCrLf & _
                             "--------------------" & vbCrLf)
            End If
        Next
        txtDrives.Text = sInfo.ToString
        ' Puts the caret at the start with nothing selected, so the text is not shown highlighted.
        txtDrives.Select(0, 0)
    End Sub

End Class
