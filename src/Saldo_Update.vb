' Lets the user edit one account's opening balance and save it. On save, UPDATE_Akun writes the
' balance for the account code in txtKodeAkun to Akun_Daftar. Then Get_Aktiva, Get_Passiva and
' Get_Balance are called on Saldo_Awal in that order, and the form closes. The load handler limits
' the form's height to fit the parent window and applies the saved style and theme.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Public Class Saldo_Update
    Sub UPDATE_Akun()
        cmdAkun = New SqlClient.SqlCommand
        With cmdAkun
            ' The connection is assigned before Try, so the Finally close only covers failures
            ' after this point.
            .Connection = SQL_Conn.Open
            Try
            .CommandText = "UPDATE Akun_Daftar SET KodeAkun=@KodeAkun,Saldo_Awal=@Saldo_Awal WHERE KodeAkun=@KodeAkun"
            .Parameters.Clear()
            .Parameters.AddWithValue("@KodeAkun", txtKodeAkun.Text)
            ' Convert.ToDecimal throws on empty or non-numeric text, and then the row is not
            ' updated.
            .Parameters.AddWithValue("@Saldo_Awal", Convert.ToDecimal(txtAwal.Text))
            .ExecuteNonQuery()
            Finally
            ' Runs whether or not the update threw, so the connection is closed either way.
            SQL_Conn.Close()
            End Try
        End With
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Call UPDATE_Akun()
        ' These three calls happen only after the update has returned without an exception.
        With Saldo_Awal
            .Get_Aktiva()
            .Get_Passiva()
            .Get_Balance()
        End With
       
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtAwal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAwal.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Regroups the typed number on Enter, so 1234567 shows as "1,234,567". Non-numeric
            ' text makes CType throw here.
            txtAwal.Text = Format(CType(txtAwal.Text, Decimal), "###,##0")
            btnSave.Focus()
        End If
    End Sub

    Private Sub Saldo_Update_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With Me
            ' The limit is the parent height minus the ribbon, the status strip and 30 pixels.
            ' With 800, 150 and 22 the limit is 598, so a taller form shrinks to 598 and keeps its
            ' width.
            If .Height > MDI_Parent.Height - (MDI_Parent.ribbonControl.Height) - MDI_Parent.StatusStrip.Height - 30 Then
                .Size = New Size(Me.Width, MDI_Parent.Height - (MDI_Parent.ribbonControl.Height) - MDI_Parent.StatusStrip.Height - 30)
            End If
            .StyleManager.ManagerStyle = My.Settings.Style
            .Icon = My.Resources.Apotek
            ' Only style values 0 to 9 set a colour; any other value leaves BackColor unchanged.
            If My.Settings.Style = 0 Then .BackColor = Color.FromArgb(194, 217, 247)
            If My.Settings.Style = 1 Then .BackColor = Color.FromArgb(202, 205, 214)
            If My.Settings.Style = 2 Then .BackColor = Color.FromArgb(125, 125, 125)
            If My.Settings.Style = 3 Then .BackColor = Color.FromArgb(238, 243, 250)
            If My.Settings.Style = 4 Then .BackColor = Color.WhiteSmoke
            If My.Settings.Style = 5 Then .BackColor = Color.FromArgb(207, 221, 238)
            If My.Settings.Style = 6 Then .BackColor = Color.FromArgb(211, 211, 211)
            If My.Settings.Style = 7 Then .BackColor = Color.WhiteSmoke
            If My.Settings.Style = 8 Then .BackColor = Color.FromArgb(208, 215, 226)
            If My.Settings.Style = 9 Then .BackColor = Color.White
            ' "Green Doted" tiles its image while the other named themes stretch theirs. "None"
            ' clears the image, and an unmatched theme name leaves it as it was.
            If My.Settings.Theme = "Silver" Then
                .BackgroundImage = My.Resources.Silver
                .BackgroundImageLayout = ImageLayout.Stretch
            ElseIf My.Settings.Theme = "Light Blue" Then
                .BackgroundImage = My.Resources.Light_Blue
                .BackgroundImageLayout = ImageLayout.Stretch
            ElseIf My.Settings.Theme = "Green Doted" Then
                .BackgroundImage = My.Resources.Green_Doted
                .BackgroundImageLayout = ImageLayout.Tile
            ElseIf My.Settings.Theme = "Pink" Then
                .BackgroundImage = My.Resources.Pink
                .BackgroundImageLayout = ImageLayout.Stretch
            ElseIf My.Settings.Theme = "Yellow" Then
                .BackgroundImage = My.Resources.Yellow
                .BackgroundImageLayout = ImageLayout.Stretch
            ElseIf My.Settings.Theme = "Violet" Then
                .BackgroundImage = My.Resources.Violet
                .BackgroundImageLayout = ImageLayout.Stretch
            ElseIf My.Settings.Theme = "None" Then
                .BackgroundImage = Nothing
            End If
        End With
    End Sub
End Class
