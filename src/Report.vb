' Rebuilds two journal work tables for a chosen period, computes balance totals and then lets the
' user open an accounting report. A refresh first clears Jurnal_PA and Jurnal_PI. It then copies
' unposted Jurnal_Detail rows into them, split at the end date, and sums three report sources into
' the public RL, Aktiva and Passiva fields. SUM_Passiva reads RL, so SUM_RL must run before it.
' Preview stays disabled until a refresh has run; it only records the chosen report type and shows
' the accounting report form.
Imports System.Data.SqlClient
Public Class Report
    ''' <summary>
    ''' Total of Sum(Saldo) from rpt_Neraca_LR, filled by SUM_RL and added into Passiva by
    ''' SUM_Passiva.
    ''' </summary>
    Public RL As Double
    Public Aktiva As Double
    Public Passiva As Double
    Sub DEL_PI()
        Dim Del_Cmd As New SqlClient.SqlCommand
        With Del_Cmd
            .Connection = SQL_Conn.Open
            ' There is no WHERE clause, so every row is removed and the table is empty before
            ' COPY_PI fills it.
            .CommandText = "DELETE FROM Jurnal_PI "
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub DEL_PA()
        Dim Del_Cmd As New SqlClient.SqlCommand
        With Del_Cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Jurnal_PA "
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub COPY_PI()
        Dim COPY_Cmd As New SqlClient.SqlCommand
        With COPY_Cmd
            .Connection = SQL_Conn.Open
            ' Takes only rows with Posted=0 whose Tanggal lies in the period; BETWEEN includes
            ' both ends, so a row dated exactly on the end date lands in this table.
            .CommandText = "Insert Into Jurnal_PI (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit)" + _
                "SELECT No_Trx,Tanggal,Idx, KodeAkun,Debet, Kredit FROM Jurnal_Detail WHERE Posted=0 And Tanggal BETWEEN @Dari AND @Sampai"
            ' .Date drops the picker's time of day, so both bounds are midnight values.
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub COPY_PA()
        Dim COPY_Cmd As New SqlClient.SqlCommand
        With COPY_Cmd
            .Connection = SQL_Conn.Open
            ' The test is strictly later than the end date, so this set and Jurnal_PI never share
            ' a row; unposted rows dated before the start date go into neither table.
            .CommandText = "Insert Into Jurnal_PA (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit)" + _
                "SELECT No_Trx,Tanggal,Idx, KodeAkun,Debet, Kredit FROM Jurnal_Detail WHERE Posted=0 And Tanggal> @Sampai"
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub SUM_RL()
        Dim SUM1_Cmd As New SqlClient.SqlCommand
        With SUM1_Cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select Sum(Saldo_Awal),Sum(Saldo) From rpt_Neraca_LR"
        End With
        Try
            ' The aggregate query yields a single row; only column 1, Sum(Saldo), is kept and the
            ' opening-balance sum in column 0 is ignored.
            Reader = SUM1_Cmd.ExecuteReader
            While Reader.Read
                ' There is no null check here: if the sum is null, the conversion to Double throws
                ' and the Catch sets RL to 0 after showing the message.
                RL = Reader.GetValue(1)
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            RL = 0
        End Try
        SQL_Conn.Close()
    End Sub
    Sub SUM_Aktiva()
        Dim SUM1_Cmd As New SqlClient.SqlCommand
        With SUM1_Cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select Sum(Saldo_Awal),Sum(Saldo) From rpt_Neraca_Aktiva"
        End With
        Try
            Reader = SUM1_Cmd.ExecuteReader
            While Reader.Read
                Aktiva = Reader.GetValue(1)
            End While
        Catch ex As Exception
            ' As in SUM_RL, a failure here shows the message and sets the total to 0.
            MessageBox.Show(ex.Message)
            Aktiva = 0
        End Try
        SQL_Conn.Close()
    End Sub
    Sub SUM_Passiva()
        Dim SUM1_Cmd As New SqlClient.SqlCommand
        With SUM1_Cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select Sum(Saldo_Awal),Sum(Saldo) From rpt_Neraca_Pasiva"
        End With
        Try
            Reader = SUM1_Cmd.ExecuteReader
            While Reader.Read
                ' An empty source gives a null sum, so Passiva falls back to RL alone; for
                ' example, a sum of 500 with RL 120 gives 620, and a null sum gives 120.
                If Reader.IsDBNull(1) Then
                    Passiva = RL
                Else
                    Passiva = Reader.GetValue(1) + RL
                End If
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Passiva = 0
        End Try
        SQL_Conn.Close()
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Progress.Value = 0
        ' Deletes come before copies so each table holds only this refresh's rows; SUM_RL must
        ' come before SUM_Passiva because Passiva adds RL.
        DEL_PA()
        Progress.Value += 25
        DEL_PI()
        Progress.Value += 25
        COPY_PA()
        Progress.Value += 25
        COPY_PI()
        Progress.Value += 25
        SUM_RL()
        Progress.Value += 25
        SUM_Aktiva()
        Progress.Value += 25
        SUM_Passiva()
        Progress.Value += 25
        ' Preview unlocks only after the whole refresh sequence has run.
        btnPreview.Enabled = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Report_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'SET TAMPILAN FORM
        If Me.Size.Height > (MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30) Then
            Me.Size = New System.Drawing.Size(Me.Width, (MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30))
        End If
        '-----------------------------------------------------------------------
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values outside 0 to 9 leave the back color unchanged.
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

        ' The Green Doted image is tiled and the other images are stretched; a theme name not
        ' listed here leaves the current background image in place.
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
        '-----------------------------------------------------------------------
        Tahun = Format(Date.Today, "yyyy")
        Bulan = Format(Date.Today, "MM")
        ' Uses the first day of the current month as the default period start.
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        dtSampai.Value = Date.Today
        ' Disabled at load so no report can be opened from this form before a refresh.
        btnPreview.Enabled = False
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' If none of these options is checked, ReportType keeps whatever value it held before.
        If rdoNS.Checked = True Then ReportType = "Neraca Saldo"
        If rdoNH.Checked = True Then ReportType = "Neraca Horizontal"
        If rdoNV.Checked = True Then ReportType = "Neraca Vertical"
        If rdoRL.Checked = True Then ReportType = "Rugi Laba"
        If rdoRL_Chart.Checked = True Then ReportType = "Chart Rugi Laba"
        With Report_Accounting
            ' The report form opens as an MDI child as wide as the parent and 567 pixels high.
            .Size = New System.Drawing.Size(MDI_Parent.Width, 567)
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
