' On load, shrinks the form to fit the MDI parent's free area, then applies the saved DotNetBar
' style, the icon and a background color chosen for that style.
Imports DevComponents.DotNetBar

Public Class Update_Tools

    Private Sub Update_Tools_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The limit is the parent height less ribbon, status strip and a 30-pixel margin, so a
        ' parent of 800, ribbon 150 and strip 22 caps a 650-tall form at 598; the form only
        ' shrinks, and its width is kept.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        ' The stored integer is cast straight to eStyle.
        Me.StyleManager.ManagerStyle = CType(My.Settings.Style, eStyle)
        Me.Icon = My.Resources.Apotek
        ' Indices 0 to 9 each set a fixed color; any other value keeps the designer's color.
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
    End Sub
End Class
