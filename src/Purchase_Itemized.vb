' Lets the user pick a date range and an item code, checks the code against the Barang table, and
' then opens the shared Reports form for a periodic per-item purchase report. Pressing Enter in
' the code box runs the lookup, and F5 opens the Find_Barang search form. Preview is disabled on
' load and is enabled only by a lookup that finds a row, so the report cannot be started before a
' code has matched. Load also fits the form inside the MDI parent and applies the saved style and
' theme.
Imports System.Data.SqlClient

Public Class Purchase_Itemized

#Region "Func."
    ''' <summary>
    ''' Runs a parameterized query for the typed code. A match fills the name box and enables
    ''' Preview. No match shows a warning and disables Preview but leaves the name box as it was.
    ''' Reader and Msg are not declared in this class.
    ''' </summary>
    Public Sub CEK_BARANG()
        Dim Comm As New SqlCommand
        With Comm
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
        End With
        Try
            Reader = Comm.ExecuteReader
            If Reader.Read Then
                ' Index 1 is the second column returned by Select *, so reordering Barang's
                ' columns changes which value appears here.
                txtNamaBarang.Text = Reader.GetValue(1)
                btnPreview.Enabled = True
            Else
                Msg = MsgBox("Barang dengan kode " & txtKodeBarang.Text & " Tidak ditemukan. Masukkan kembali kode barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                btnPreview.Enabled = False
            End If
            SQL_Conn.Close()
        Catch ex As Exception
            ' On any error the connection is still closed, no message is shown, the item name is
            ' cleared and Preview is disabled.
            SQL_Conn.Close()
            txtNamaBarang.Text = ""
            btnPreview.Enabled = False
        End Try
    End Sub
#End Region

#Region "Event"
    Private Sub txtKodeBarang_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_BARANG()
        End If
        If e.KeyCode = Keys.F5 Then
            ' Status is set before the default instance is shown as an MDI child.
            With Find_Barang
                .Status = "Purchase Itemized"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub
    ''' <summary>
    ''' If the MDI parent is 800 high, with a 150 ribbon and a 22 status strip, the limit is
    ''' 800-150-22-30 = 598. A taller form is cut to 598 and keeps its width.
    ''' </summary>
    Private Sub Sales_Itemized_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Style values 0 to 9 each set a back colour. Any other value keeps the designer colour.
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

        ' Green Doted is tiled and the other images are stretched. An unlisted theme leaves the
        ' background image untouched.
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
    ''' Enter moves focus from the start date to the end date and then to the item code, so the
    ''' whole form can be filled from the keyboard.
    ''' </summary>
    Private Sub dtDari_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtDari.KeyDown
        If e.KeyCode = Keys.Enter Then dtSampai.Select()
    End Sub
    Private Sub dtSampai_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtSampai.KeyDown
        If e.KeyCode = Keys.Enter Then txtKodeBarang.Select()
    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' ReportType is set first because its value is copied into the hidden report label. Show
        ' comes before PerformClick, so the Reports form is open when its own Preview handler
        ' runs.
        ReportType = "Periodic Purchase Per Item"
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
        Close()
    End Sub
#End Region

End Class
