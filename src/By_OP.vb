' A data-entry form that records a transaction (date, amount and note) in the By_OP table. For a
' new entry, GET_NUM builds a transaction number from the chosen date plus a counter. Saving
' inserts a row holding only that number, then updates the same row with all fields. SimpanGagal
' is shared by INS_NUM, UPDATE_By_OP and the save handler; it blocks the update and the form reset
' after a failed step. Enter-key handlers move focus from field to field, and saving is enabled
' only once the note is filled in.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Public Class By_Op
    Public Status As String
    Dim cmdBy_OP As SqlCommand
    Private SimpanGagal As Boolean
    ''' <summary>
    ''' Runs on load and after each successful save, so the save button starts disabled every time.
    ''' </summary>
    Sub FIRST_Load()
        Me.btnSimpan.Enabled = False
        If Status = "New" Then Call GET_NUM()
    End Sub

#Region "Stored Procedure"
    Sub GET_NUM()
        Dim IDNum As Integer
        ' Numbers are the yyyyMMdd date followed by a counter, and MAX finds the highest one
        ' stored for that date.
        Dim SQLCmd As New SqlCommand("SELECT MAX([NoTrx]) AS MaxID FROM By_OP WHERE NoTrx LIKE '%" & Format(dtTanggal.Value, "yyyyMMdd") & "%'", SQL_Conn.Open)
        Dim RetValue As Object = SQLCmd.ExecuteScalar

        ' With no rows for the date, MAX yields NULL, which arrives as DBNull, so the day's first
        ' number ends in 1001.
        If RetValue Is DBNull.Value Then
            IDNum = 1001
        Else
            Dim CurrentNum As String = CType(RetValue, String)
            ' The first eight characters are the date prefix. If the highest stored number is that
            ' date followed by 1004, Remove leaves "1004", so the next number ends in 1005.
            IDNum = CInt(CurrentNum.Remove(0, 8))
            IDNum += 1
        End If

        Dim AutoKode As String = Format(dtTanggal.Value, "yyyyMMdd") & IDNum.ToString
        txtNoTrx.Text = AutoKode
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Creates a row containing only the number, so that UPDATE_By_OP has a row to fill. On failure
    ''' it sets SimpanGagal and shows the error, and it closes the connection on both paths.
    ''' </summary>
    Sub INS_NUM()
        cmdBy_OP = New SqlCommand
        With cmdBy_OP
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into By_OP (NoTrx) VALUES(@NoTrx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", Me.txtNoTrx.Text)

            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                SimpanGagal = True
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub UPDATE_By_OP()
        cmdBy_OP = New SqlCommand
        With cmdBy_OP
            .Connection = SQL_Conn.Open
            ' Matches on NoTrx, so a number with no row is updated silently without raising an
            ' error.
            .CommandText = "Update By_OP Set NoTrx=@NoTrx, Tanggal=@Tanggal, Jumlah=@Jumlah, Keterangan=@Keterangan WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", Me.txtNoTrx.Text)
            .Parameters.AddWithValue("@Tanggal", Me.dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jumlah", Me.txtJumlah.Text)
            .Parameters.AddWithValue("@Keterangan", Me.txtKet.Text)

            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                SimpanGagal = True
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub CLEAR_TEXT()
        Me.txtNoTrx.Text = ""
        Me.txtJumlah.Text = ""
        Me.txtKet.Text = ""
    End Sub
#End Region
    ''' <summary>
    ''' A theme not listed here leaves the background unchanged.
    ''' </summary>
    Private Sub By_OP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

        Call FIRST_Load()
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' Only a new entry needs its row inserted before updating.
        SimpanGagal = False
        If Me.Status = "New" Then Call INS_NUM()
        ' The update runs only if the insert succeeded; if either step failed, the form keeps its
        ' input.
        If Not SimpanGagal Then Call UPDATE_By_OP()
        If SimpanGagal Then Exit Sub
        Call CLEAR_TEXT()
        ' The date is left as it was, so FIRST_Load fetches the next number for the same day.
        Me.Status = "New"

        Call FIRST_Load()

        MsgBox("Data Tersimpan", MsgBoxStyle.Information)
        ' Moves the list form's end date to this entry's date before its refresh is triggered.
        By_OP_List.dtSampai.Value = Me.dtTanggal.Value
        By_OP_List.btnRefresh.PerformClick()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
        By_OP_List.btnRefresh.PerformClick()
    End Sub

    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtJumlah.Select()
        End If
    End Sub

    Private Sub dtTanggal_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtTanggal.ValueChanged
        ' Any date change gives a new entry a fresh number for that date.
        If Status = "New" Then Call GET_NUM()
    End Sub

    Private Sub txtJumlah_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJumlah.KeyDown
        If e.KeyCode = Keys.Enter And Me.txtJumlah.Text <> "" Then
            ' Amounts are shown with thousands separators, for example 1500000 becomes 1,500,000.
            If IsNumeric(txtJumlah.Text) Then Me.txtJumlah.Text = Format(CDec(txtJumlah.Text), "###,##0")
            Me.txtKet.Select()
        End If
    End Sub

    Private Sub txtKet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKet.KeyDown
        ' Pressing Enter in a non-empty note is the only step that enables saving.
        If e.KeyCode = Keys.Enter And Me.txtKet.Text <> "" Then
            Me.btnSimpan.Enabled = True
            Me.btnSimpan.Focus()
        End If
    End Sub

    Private Sub txtJumlah_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJumlah.KeyPress
        ' InStr returns 0 for characters outside the allowed set. Such keys are suppressed, except
        ' backspace (code 8).
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub
End Class
