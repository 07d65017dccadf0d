Imports System.Data.SqlClient
''' <summary>
''' Parameters of the sales-per-customer report (the counterpart of Purchase_Supplier): the
''' period and the customer. Reports reads dtDari, dtSampai and txtKodeCustomer from here.
''' </summary>
Public Class Sales_Customer

    ''' <summary>
    ''' Looks up the typed code in Customer. btnPreview is enabled only when a matching row is
    ''' found, and disabled when none is.
    ''' </summary>
    Sub CEK_Customer()
        ' Builds a parameterised query against the Customer table on the shared SQL_Conn, and is
        ' run each time Enter is pressed in the code box.
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Customer WHERE Kode=@Kode"
            ' The typed code is bound as @Kode rather than joined into the SQL text, so quotes or
            ' other characters in it cannot change the query.
            .Parameters.AddWithValue("@Kode", txtKodeCustomer.Text)
            Try
                Reader = .ExecuteReader
                ' Only the first matching row is read; if several rows share the same Kode, the
                ' rest are ignored.
                If Reader.Read Then
                    txtNamaCustomer.Text = Reader.Item("Nama")
                    btnPreview.Enabled = True
                Else
                    ' The message points to F5 because txtKodeCustomer_KeyDown maps that key to
                    ' btnCari, which opens the customer search.
                    Msg = MsgBox("Customer dengan kode " & txtKodeCustomer.Text & " Tidak ditemukan. Masukkan kembali Kode  atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                    btnPreview.Enabled = False
                End If
                ' The connection is closed here and in the Catch, so it is released after both
                ' success and failure.
                SQL_Conn.Close()
            Catch ex As Exception
                ' When the query throws, no message appears, and btnPreview and txtNamaCustomer
                ' keep whatever state they had before.
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    Private Sub txtKodeCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeCustomer.KeyDown
        ' Enter runs the lookup, which decides whether btnPreview is usable; typing alone never
        ' re-enables it.
        If e.KeyCode = Keys.Enter Then
            CEK_Customer()
        End If
        If e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    Private Sub Sales_Customer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Caps the form height to the parent's free area; for example, with a parent of 800,
        ' ribbon of 150 and status strip of 22, the limit is 800-150-22-30 = 598, so a 650-high
        ' form shrinks to 598 and keeps its width.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each Style from 0 to 9 sets a fixed back colour; any other value leaves the designer
        ' colour.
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

        ' Theme names must match exactly; an unknown name leaves the background image unchanged,
        ' and only "Green Doted" is tiled rather than stretched.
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

        ' Preview stays off until CEK_Customer confirms a code.
        btnPreview.Enabled = False
    End Sub

    ''' <summary>
    ''' Enter moves focus from dtDari to dtSampai and then on to the customer code, so the whole
    ''' form can be filled from the keyboard.
    ''' </summary>
    Private Sub dtDari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtDari.KeyDown
        If e.KeyCode = Keys.Enter Then
            dtSampai.Select()
        End If
    End Sub

    Private Sub dtSampai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtSampai.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKodeCustomer.Select()
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' The report name reaches Reports through ReportType and its hidden lblReport before that
        ' form's own preview is clicked.
        ReportType = "Periodic Sales Per Customer"
        With Reports
            .MdiParent = MDI_Parent
            .CR.Dock = DockStyle.Fill
            .lblReport.Visible = False
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            ' Clicking Reports' btnPreview right after Show produces the report immediately, with
            ' no second click.
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Customer
            ' Status is set before Show, so the value is already in place when the search form
            ' opens.
            .Status = "Sales Customer"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

End Class
