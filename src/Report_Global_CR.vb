''' <summary>
''' On load, fits the form into the space the parent leaves between its ribbon and status strip,
''' applies the saved style with a matching background colour and icon, then sets cryRpt's printer
''' from the saved settings.
''' </summary>
Public Class Report_Global_CR
    Private Sub Report_Global_CR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the height is tested, but on overflow both sizes change: width becomes the parent
        ' width minus 10, height the parent height less ribbon, status strip and 30. Example: 800
        ' − 150 − 22 − 30 gives 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(MDI_Parent.Width - 10, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each pick one colour, and styles 4 and 7 share WhiteSmoke; any other
        ' value keeps the existing background.
        If My.Settings.Style = 0 Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = 1 Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = 2 Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = 3 Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = 4 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = 6 Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = 7 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = 9 Then
            Me.BackColor = Color.White
        End If
        ' Assigned last, so printing through cryRpt uses the printer saved in Printer_Name2.
        cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name2
    End Sub
End Class
