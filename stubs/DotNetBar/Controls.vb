' Stand-in for DevComponents.DotNetBar.Controls (commercial, not to be had here): the grid and the
' on/off switch that the Apotek forms use, built on WinForms controls.

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>The program uses only DataGridView members on it.</summary>
    Public Class DataGridViewX
        Inherits DataGridView
    End Class

    ''' <summary>An on/off switch: a push-like check box that shows ON or OFF; a click toggles Value.</summary>
    Public Class SwitchButton
        Inherits CheckBox

        Public Sub New()
            Appearance = Appearance.Button
            TextAlign = ContentAlignment.MiddleCenter
            Text = "OFF"
        End Sub

        Public Property Value As Boolean
            Get
                Return Checked
            End Get
            Set(ByVal value As Boolean)
                Checked = value
            End Set
        End Property

        Public Property Style As eDotNetBarStyle

        Public ReadOnly Property BackgroundStyle As New ElementStyle

        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            Text = If(Checked, "ON", "OFF")
            MyBase.OnCheckedChanged(e)
        End Sub
    End Class

End Namespace
