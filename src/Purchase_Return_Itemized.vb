''' <summary>
''' Looks up an item code in the Barang table, enables the preview only when the code is found, and
''' then opens the shared Reports form to show this report. Load disables btnPreview. Enter in
''' txtKodeBarang runs CEK_BARANG, which enables or disables the preview depending on whether the
''' code matches a row, and F5 opens Find_Barang instead. The form shares SQL_Conn, Reader, Msg,
''' ReportType, Find_Barang, Reports and MDI_Parent with the rest of the program rather than holding
''' its own state. Enter on dtDari and dtSampai moves focus along so the whole form can be filled
''' from the keyboard.
''' </summary>
Public Class Purchase_Return_Itemized

    ''' <summary>
    ''' Uses a parameterised query, so the typed code is never joined into the SQL text. The outcome
    ''' drives btnPreview: a match enables it, while no match or any exception disables it.
    ''' </summary>
    Sub CEK_BARANG()
        Dim command As New SqlClient.SqlCommand

        With command
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)

            Try
                ' Reader is a shared field. Only the first matching row is read.
                Reader = command.ExecuteReader
                If Reader.Read Then
                    ' Index 1 is the second column of Select *, so this relies on the column order
                    ' of the Barang table.
                    txtNamaBarang.Text = Reader.GetValue(1)
                    btnPreview.Enabled = True
                Else
                    Msg = MsgBox("Barang dengan kode " & txtKodeBarang.Text & " Tidak ditemukan. Masukkan kembali kode barang atau tekan F5 Untuk Mencari", vbExclamation)
                    btnPreview.Enabled = False
                End If
                ' There is no Finally block, so the connection is closed separately in the success
                ' path and in the Catch path.
                SQL_Conn.Close()
            Catch ex As Exception
                SQL_Conn.Close()
                txtNamaBarang.Text = ""
                btnPreview.Enabled = False
            End Try
        End With
    End Sub

    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call CEK_BARANG()
        End If

        ' Sets Find_Barang's Status to this form's report name before showing it as an MDI child.
        If e.KeyCode = Keys.F5 Then
            With Find_Barang
                .Status = "Purchase Return Per Item"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub Sales_Itemized_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height to the parent's free area. For example, with a parent height of 800, a
        ' ribbon of 150 and a status strip of 25, the cap is 800-150-25-30=595, so a 650-high form
        ' shrinks to 595.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Only the listed styles change BackColor; any other style keeps the designer colour.
        If My.Settings.Style = Office2007Theme.Blue Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If

        If My.Settings.Style = Office2007Theme.Silver Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If

        If My.Settings.Style = Office2007Theme.Black Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If

        If My.Settings.Style = Office2007Theme.VistaGlass Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If

        If My.Settings.Style = Office2007Theme.Office2010Black Then
            Me.BackColor = Color.WhiteSmoke
        End If

        If My.Settings.Style = Office2007Theme.Office2010Blue Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If

        If My.Settings.Style = Office2007Theme.Office2010Silver Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If

        If My.Settings.Style = Office2007Theme.Windows7Blue Then
            Me.BackColor = Color.WhiteSmoke
        End If

        If My.Settings.Style = Office2007Theme.Office2010VistaGlass Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If

        If My.Settings.Style = Office2007Theme.Office2010SlateGray Then
            Me.BackColor = Color.White
        End If

        ' "Green Doted" is tiled and the other images are stretched. A Theme value matching no
        ' branch leaves BackgroundImage unchanged.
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
        ' The preview stays off until CEK_BARANG finds an item.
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
        ' ReportType is set before Reports is shown, and the same text goes into its hidden
        ' lblReport. PerformClick then runs Reports' own preview handler right after it appears.
        ReportType = "Purchase Return Per Item"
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

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
