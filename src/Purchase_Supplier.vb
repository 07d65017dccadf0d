' Lets the user pick a supplier and open a periodic purchase report for it. A code typed into
' txtKodeSupplier and confirmed with Enter is looked up in the Supplier table. Only a successful
' lookup fills the supplier name and enables btnPreview, so a report can only be opened after a
' code has been checked. F5 in the code box and btnCari both open Find_Supplier with the same
' status string. Preview stores the report name in the shared ReportType and drives the Reports
' form by clicking its own preview button.
Imports System.Data.SqlClient
Public Class Purchase_Supplier

    ''' <summary>
    ''' The code goes in as a parameter, so the typed text is never spliced into the SQL. The name
    ''' is read by position, column index 1 of the first matching row, so this depends on the
    ''' Supplier table's column order.
    ''' </summary>
    Sub CEK_Supplier()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Supplier WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeSupplier.Text)
            Try
                Reader = .ExecuteReader
                ' No row means the code is unknown: a warning is shown and preview is disabled,
                ' but the old name text is left as it was.
                If Reader.Read Then
                    txtNamaSupplier.Text = Reader.GetValue(1)
                    btnPreview.Enabled = True
                Else
                    Msg = MsgBox("Supplier dengan kode " & txtKodeSupplier.Text & " Tidak ditemukan. Masukkan kembali Kode  atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                    btnPreview.Enabled = False
                End If
                SQL_Conn.Close()
            Catch ex As Exception
                txtNamaSupplier.Text = ""
                btnPreview.Enabled = False
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Enter and F5 are tested separately, so Enter checks the code and F5 opens the search without
    ''' checking it.
    ''' </summary>
    Private Sub txtKodeSupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeSupplier.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Supplier()
        End If
        If e.KeyCode = Keys.F5 Then
            With Find_Supplier
                .Status = "Purchase Supplier"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub Purchase_Itemized_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Caps the height to the parent's height minus the ribbon, the status strip and a 30-pixel
        ' margin. For example, 800 - 150 - 22 - 30 leaves 598, so a 650-pixel form shrinks to 598
        ' and keeps its width.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style indexes 0 to 9 each pick a back color; any other value keeps the designer color.
        If My.Settings.Style = 0 Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = 1 Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = 2 Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = 3 Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = 4 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 5 Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = 6 Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = 7 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = 9 Then Me.BackColor = Color.White

        ' Green Doted is tiled and the other images are stretched; an unrecognised theme name
        ' leaves the current image in place.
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

        ' Preview stays off until CEK_Supplier finds a supplier.
        btnPreview.Enabled = False
    End Sub

    Private Sub dtDari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtDari.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus from the start date to the end date and then to the supplier code,
            ' so keyboard entry follows that order.
            dtSampai.Select()
        End If
    End Sub

    Private Sub dtSampai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtSampai.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKodeSupplier.Select()
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' ReportType is set before Reports is shown, and lblReport holds the same name while
        ' hidden.
        ReportType = "Periodic Purchase Per Supplier"
        With Reports
            .MdiParent = MDI_Parent
            .CR.Dock = DockStyle.Fill
            .lblReport.Visible = False
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            ' Clicking the report's own preview button renders the report straight away, so the
            ' user does not have to click it.
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Supplier
            .Status = "Purchase Supplier"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

End Class
