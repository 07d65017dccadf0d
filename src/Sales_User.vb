' Lets the user pick a date range and a user code, then opens per-user sales reports. Pressing
' Enter in the code box runs CEK_USER, which looks the code up in the Users table, shows the
' matching name and enables Preview. F5 or the search button opens Find_User instead. Each of the
' three report buttons stores a report name in the shared ReportType, shows the Reports form
' inside MDI_Parent and clicks that form's own preview button. Load fits the form to the parent,
' applies the saved style and theme, and starts with Preview disabled.
Imports DevComponents.DotNetBar
Public Class Sales_User

    ''' <summary>
    ''' Looks up the typed code; only a matching row enables Preview, so a missing code or a failed
    ''' lookup leaves it disabled.
    ''' </summary>
    Sub CEK_USER()
        Dim cmdReport As New SqlClient.SqlCommand
        With cmdReport
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From " & _
                            "Users " & _
                            "WHERE User_ID=@User_ID"
            ' The code is passed as a query parameter rather than joined into the SQL text, so
            ' quotes in the typed value do not change the query.
            .Parameters.AddWithValue("@User_ID", txtKodeUser.Text)

            Try
                Reader = .ExecuteReader
                If Reader.Read Then
                    ' Select * returns every column, so index 1 is the second column in the Users
                    ' table's own column order; if that order changes, a different value is shown
                    ' here.
                    txtNamaUser.Text = Reader.GetValue(1)
                    btnPreview.Enabled = True
                Else
                    Msg = MsgBox("Pengguna dengan kode " & txtKodeUser.Text & " Tidak ditemukan. Masukkan kembali Kode " & " atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                    btnPreview.Enabled = False
                End If
                SQL_Conn.Close()
            Catch ex As Exception
                txtNamaUser.Text = ""
                btnPreview.Enabled = False
                SQL_Conn.Close()
            End Try
        End With
    End Sub


    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeUser.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_USER()
        End If

        ' F5 opens the search form instead of running the lookup. Status is set before Show, so
        ' the value is already in place when the form appears.
        If e.KeyCode = Keys.F5 Then
            With Find_User
                .Status = "Sales User"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If

    End Sub

    Private Sub Sales_Itemized_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This keeps the form within the parent's free area. For example, with a parent height of
        ' 800, a ribbon of 150 and a status strip of 22, the limit is 800-150-22-30 = 598, so a
        ' form 650 high shrinks to 598. The width is unchanged.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 through 9 each pick a back colour; any other value keeps the colour the
        ' form already has.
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
        ' Only Green Doted tiles its image; the others stretch theirs. A theme name not listed
        ' here leaves the background image unchanged.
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

        btnPreview.Enabled = False
    End Sub

    ''' <summary>
    ''' Enter moves focus from the start date to the end date, and then on to the user code box, so
    ''' keyboard entry leads to the lookup.
    ''' </summary>
    Private Sub dtDari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtDari.KeyDown
        If e.KeyCode = Keys.Enter Then
            dtSampai.Select()
        End If
    End Sub

    Private Sub dtSampai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtSampai.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKodeUser.Select()
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' ReportType is set before Reports is shown and its preview is clicked, so that preview
        ' sees the new value. The summaries and header buttons differ from this one only in this
        ' string.
        ReportType = "Periodic Sales Per User"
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

    Private Sub btnPreviewSumaries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewSumaries.Click
        ReportType = "Periodic Sales Per User Sumaries"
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

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_User
            .Status = "Sales User"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeader.Click
        ReportType = "Periodic Sales Per User Header"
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

End Class
