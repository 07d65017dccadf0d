' An About dialog that, on load, applies the saved DotNetBar style, sets a back colour to match
' it, and fills its labels from the assembly's information. Clicking OK closes it, and clicking
' the logo opens the address stored in settings.
Imports System.IO
Imports DevComponents.DotNetBar

Public NotInheritable Class AboutBox

#Region "AboutBox"

    Private Sub AboutBox_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Each style is tested on its own, and at most one test can match. Any style not listed
        ' here keeps the form's designer back colour.
        If My.Settings.Style = eStyle.Office2007Blue Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If

        If My.Settings.Style = eStyle.Office2007Silver Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If

        If My.Settings.Style = eStyle.Office2007Black Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If

        If My.Settings.Style = eStyle.Office2007VistaGlass Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If

        If My.Settings.Style = eStyle.Office2010Silver Then
            Me.BackColor = Color.WhiteSmoke
        End If

        If My.Settings.Style = eStyle.Office2010Blue Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If

        If My.Settings.Style = eStyle.Office2010Black Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If

        If My.Settings.Style = eStyle.Windows7Blue Then
            Me.BackColor = Color.WhiteSmoke
        End If

        If My.Settings.Style = eStyle.VisualStudio2010Blue Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If

        ' Set the title of the form.
        Dim ApplicationTitle As String
        ' When the title is empty, the assembly name is used instead, cut at its last dot, so
        ' "Shop.Client" becomes "Shop".
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", ApplicationTitle)
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

#End Region

#Region "Funtion"
    Private Sub Logo_Click(sender As System.Object, e As System.EventArgs) Handles Logo.Click

        ' Adding empty strings leaves the setting unchanged. The shell opens the value with its
        ' default handler, such as a browser for a web address.
        Process.Start("" + My.Settings.Web + "")

    End Sub
#End Region

End Class
