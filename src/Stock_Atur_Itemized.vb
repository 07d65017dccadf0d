' A form that looks up one item code in the Barang table and then opens a report for it. The user
' moves with Enter from dtDari to dtSampai to txtKodeBarang. Enter in the code box runs
' CEK_BARANG, which fills txtNamaBarang and enables Preview only when a matching row exists. F5
' opens Find_Barang instead. Preview writes the shared ReportType and drives the Reports form.
' SQL_Conn, Reader, Msg and ReportType are not declared in this class.
Imports System.Data.SqlClient

Public Class Stock_Atur_Itemized

    ''' <summary>
    ''' Runs an exact, parameterized match on Kode and reads only the first row. GetValue(1) takes
    ''' the second column by position, so the name shown depends on the table's column order.
    ''' </summary>
    Public Sub CEK_BARANG()
        Dim L_Data As New SqlCommand

        With L_Data
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)

            Try
                Reader = L_Data.ExecuteReader
                If Reader.Read Then
                    txtNamaBarang.Text = Reader.GetValue(1)
                    btnPreview.Enabled = True
                Else
                    Msg = MsgBox("Barang dengan kode " & txtKodeBarang.Text & " Tidak ditemukan. Masukkan kembali kode barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                    btnPreview.Enabled = False
                End If
                ' Close also appears in the Catch, so the connection is closed on both the normal
                ' path and the exception path.
                Call SQL_Conn.Close()
            Catch ex As Exception
                ' On an exception no message is shown, the item name is cleared and Preview is
                ' disabled.
                txtNamaBarang.Text = ""
                btnPreview.Enabled = False
                Call SQL_Conn.Close()
            End Try
        End With
    End Sub

    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBarang.KeyDown
        ' Enter and F5 are checked independently, so each key press triggers at most one of the
        ' two actions.
        If e.KeyCode = Keys.Enter Then
            Call CEK_BARANG()
        End If

        If e.KeyCode = Keys.F5 Then
            ' Find_Barang gets this form's Status string and is shown as an MDI child rather than
            ' as a modal dialog.
            With Find_Barang
                .Status = "Stock Atur Per Item"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub Sales_Itemized_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Batasin Tinggi Maksimum
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        ' Each style value from 0 to 9 picks a back color. Styles 4 and 7 share WhiteSmoke, and
        ' any other value leaves the color unchanged.
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        If My.Settings.Style = 0 Then Me.BackColor = System.Drawing.Color.FromArgb(194, 217, 247)
        If My.Settings.Style = 1 Then Me.BackColor = System.Drawing.Color.FromArgb(202, 205, 214)
        If My.Settings.Style = 2 Then Me.BackColor = System.Drawing.Color.FromArgb(125, 125, 125)
        If My.Settings.Style = 3 Then Me.BackColor = System.Drawing.Color.FromArgb(238, 243, 250)
        If My.Settings.Style = 4 Then Me.BackColor = System.Drawing.Color.WhiteSmoke
        If My.Settings.Style = 5 Then Me.BackColor = System.Drawing.Color.FromArgb(207, 221, 238)
        If My.Settings.Style = 6 Then Me.BackColor = System.Drawing.Color.FromArgb(211, 211, 211)
        If My.Settings.Style = 7 Then Me.BackColor = System.Drawing.Color.WhiteSmoke
        If My.Settings.Style = 8 Then Me.BackColor = System.Drawing.Color.FromArgb(208, 215, 226)
        If My.Settings.Style = 9 Then Me.BackColor = System.Drawing.Color.White

        ' Green Doted is tiled while the other images are stretched. A theme name outside this
        ' list keeps whatever background image was already set.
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

        ' Preview stays off until a lookup finds a row.
        btnPreview.Enabled = False
    End Sub

    Private Sub dtDari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtDari.KeyDown
        If e.KeyCode = Keys.Enter Then
            dtSampai.Select()
        End If
    End Sub

    Private Sub dtSampai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtSampai.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKodeBarang.Select()
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' ReportType is set before Reports is shown. Its own Preview button is then clicked so the
        ' report loads at once. lblReport is hidden but still carries the report type text.
        ReportType = "Stock Atur Per Item"
        With Reports
            .MdiParent = MDI_Parent
            .CR.Dock = DockStyle.Fill
            .lblReport.Visible = False
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
