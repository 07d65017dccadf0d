' Collects an item code and two date values, then opens the shared report window for a per-item
' sales return report. Pressing Enter in the code box looks the item up in the Barang table and
' shows its name; only a successful lookup enables the preview button, and F5 opens the item
' search form instead. Enter in each date control moves focus on toward the code box. Preview
' stores the report type in shared state before showing the report form and triggering its own
' preview.
Imports System.Data.SqlClient

Public Class Sales_Return_Itemized
    ''' <summary>
    ''' Runs a parameterized query on the typed code and takes column index 1 of the first matching
    ''' row as the item name. A miss shows a warning and disables preview. Any exception also clears
    ''' the name and disables preview, so preview never stays enabled for an item that failed to
    ''' load.
    ''' </summary>
    Sub CEK_BARANG()
        Dim cmd As New SqlCommand

        With cmd
            .Connection = Public_Var.SQL_Conn.Open
            .CommandText = "Select * From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)

            Try
                ' The reader is kept in shared Public_Var state rather than a local variable.
                Public_Var.Reader = cmd.ExecuteReader

                If Public_Var.Reader.Read Then
                    txtNamaBarang.Text = Public_Var.Reader.GetValue(1)
                    btnPreview.Enabled = True

                Else
                    Public_Var.Msg = MsgBox("Barang dengan kode " & txtKodeBarang.Text & " Tidak ditemukan. Masukkan kembali kode barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                    btnPreview.Enabled = False
                End If

                Public_Var.SQL_Conn.Close()
            Catch ex As Exception
                Public_Var.SQL_Conn.Close()
                btnPreview.Enabled = False
                txtNamaBarang.Text = ""
            End Try
        End With
    End Sub
    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_BARANG()
        End If
        If e.KeyCode = Keys.F5 Then
            ' Status is set before Show so that the search form already has it when it appears.
            With Find_Barang
                .Status = "Sales Return Per Item"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub Sales_Itemized_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Limits the form's height to the parent's height minus the ribbon, the status strip and a
        ' 30 pixel margin. For example, with a parent of 800, a ribbon of 150 and a status strip
        ' of 22, the limit is 598, so a form 650 tall shrinks to 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each pick a back colour; any other value leaves the colour
        ' unchanged.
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

        ' A theme name not listed here leaves the current background image as it is.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If

        ' Preview stays disabled until CEK_BARANG finds an item.
        btnPreview.Enabled = False
    End Sub

    Private Sub dtDari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtDari.KeyDown
        If e.KeyCode = Keys.Enter Then dtSampai.Select()
    End Sub

    Private Sub dtSampai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtSampai.KeyDown
        If e.KeyCode = Keys.Enter Then txtKodeBarang.Select()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' The type is set before the report form is shown, because its label copies this value.
        Public_Var.ReportType = "Sales Return Per Item"

        With Reports
            .MdiParent = MDI_Parent
            .CR.Dock = DockStyle.Fill
            .lblReport.Visible = False
            .lblReport.Text = Public_Var.ReportType
            .Show()
            .Focus()
            ' PerformClick starts the report form's preview immediately, so the user does not have
            ' to press it again.
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
