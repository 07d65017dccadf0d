Imports System.Data.SqlClient
''' <summary>
''' Closes the books for a period, the counterpart of Tutup_Buku_Batal: copies the period's unposted
''' journal lines to Jurnal_Closed, posts the period's Jurnal_Head and Jurnal_Detail (Posted=1), and
''' rebuilds Akun_Awal_Closed from the closing balances (Akun_Awal), with the period result added to
''' the retained-earnings account, as History_Cleaner does.
''' </summary>
Public Class Tutup_Buku
    ''' <summary>
    ''' Filled by SELECT_SHU_Awal, Debet_SHU_Posted, Kredit_SHU_Posted and SUM_SHU for UPDATE_SHU.
    ''' </summary>
    Dim SHU, SHU_Awal, Debet, Kredit As Double

    ''' <summary>False when the copy failed; then nothing is posted.</summary>
    Public Function COPY_Detail() As Boolean
        ' The bounds take only the date part of each picker, so both are midnight values;
        ' COPY_Detail and the two UPDATE_JURNAL methods bind them the same way, which keeps the
        ' copied and the posted lines to one range.
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            ' Must run before UPDATE_JURNAL_Detail, which makes these lines Posted=1.
            .CommandText = "INSERT INTO Jurnal_Closed (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit) " & _
                           "SELECT No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit FROM Jurnal_Detail " & _
                           "WHERE Posted=0 AND Tanggal BETWEEN @Dari AND @Sampai"
            ' Any failure is shown here and returns False instead of throwing, so btnProses_Click
            ' stops before posting. The connection is closed on both paths.
            Try
                .ExecuteNonQuery()
                COPY_Detail = True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                COPY_Detail = False
            End Try
        End With
        SQL_Conn.Close()
    End Function

    ''' <summary>
    ''' Takes the same Posted=0 filter as COPY_Detail, so closing the same period again finds no
    ''' head left to post. Errors close the connection and are rethrown, so btnProses_Click reports
    ''' them and skips every later step.
    ''' </summary>
    Public Sub UPDATE_JURNAL_Head()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            .CommandText = "UPDATE Jurnal_Head Set Posted=1 WHERE Posted=0 AND Tanggal BETWEEN @Dari AND @Sampai"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Runs after COPY_Detail has read the Posted=0 lines; once these turn Posted=1, a second run
    ''' over the period copies nothing more to Jurnal_Closed.
    ''' </summary>
    Public Sub UPDATE_JURNAL_Detail()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            .CommandText = "UPDATE Jurnal_Detail Set Posted=1 WHERE Posted=0 AND Tanggal BETWEEN @Dari AND @Sampai"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' There is no period filter: the whole table is cleared on each close, whatever range is
    ''' chosen.
    ''' </summary>
    Public Sub DELETE_Akun_Awal_Closed()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Emptied first so that COPY_NR and COPY_LR do not add to an earlier run's rows.
            .CommandText = "DELETE FROM Akun_Awal_Closed"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Must follow DELETE_Akun_Awal_Closed. Between COPY_NR and COPY_LR, only rows with LR 0 or 1
    ''' reach Akun_Awal_Closed.
    ''' </summary>
    Public Sub COPY_NR()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Balance-sheet accounts (LR=0) carry their closing balance.
            .CommandText = "INSERT INTO Akun_Awal_Closed (CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,Saldo_Awal,CF,MT,NR,LR,PM)" & _
                            "SELECT CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,Saldo_Awal,CF,MT,NR,LR,PM FROM Akun_Awal WHERE LR=0"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' The retained-earnings row is copied by COPY_NR or COPY_LR before UPDATE_SHU overwrites its
    ''' Saldo_Awal.
    ''' </summary>
    Public Sub COPY_LR()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Profit and loss accounts (LR=1) start again from 0.
            .CommandText = "INSERT INTO Akun_Awal_Closed (CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,Saldo_Awal,CF,MT,NR,LR,PM)" & _
                            "SELECT CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,0,CF,MT,NR,LR,PM FROM Akun_Awal WHERE LR=1"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reads from Akun_Daftar, not Akun_Awal. If no row matches, SHU_Awal keeps the value it
    ''' already had on this form, 0 on a fresh instance; with several rows the last one read wins.
    ''' </summary>
    Public Sub SELECT_SHU_Awal()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            .CommandText = "SELECT (Saldo_Awal) FROM Akun_Daftar Where KodeAkun=@KodeAkun"
        End With
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                If IsDBNull(Reader.GetValue(0)) Then
                    SHU_Awal = 0
                Else
                    SHU_Awal = Reader.GetValue(0)
                End If
            End While
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' The sum covers every posted line of the retained-earnings account, with no date range. Any
    ''' error, not only the NULL case, sets Debet to 0 and is not rethrown.
    ''' </summary>
    Public Sub Debet_SHU_Posted()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            .CommandText = "SELECT SUM(Debet) FROM Jurnal_Detail WHERE KodeAkun=@KodeAkun AND Posted=1"
        End With
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                ' SUM over no rows is NULL; the conversion throws and the total becomes 0.
                Debet = Reader.GetValue(0)
            End While
        Catch ex As Exception
            Debet = 0
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Mirrors Debet_SHU_Posted; an empty sum goes through the Catch and leaves Kredit at 0.
    ''' </summary>
    Public Sub Kredit_SHU_Posted()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            .CommandText = "SELECT SUM(Kredit) FROM Jurnal_Detail WHERE KodeAkun=@KodeAkun AND Posted=1"
        End With
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                Kredit = Reader.GetValue(0)
            End While
        Catch ex As Exception
            Kredit = 0
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Calls the two sums first, so Debet and Kredit are fresh before they are used. It runs after
    ''' UPDATE_JURNAL_Detail, so this period's lines count as posted. Example: RL_Awal total
    ''' 5,000,000, posted debits 1,000,000, posted credits 250,000 give SHU = 5,000,000 - 1,000,000
    ''' + 250,000 = 4,250,000.
    ''' </summary>
    Public Sub SUM_SHU()
        Debet_SHU_Posted()
        Kredit_SHU_Posted()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT SUM(Saldo_Awal) FROM RL_Awal"
        End With
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                ' The period result: the RL_Awal total less posted debits plus posted credits on
                ' the retained-earnings account.
                If IsDBNull(Reader.GetValue(0)) Then
                    ' An empty RL_Awal gives NULL, so the result rests on the posted sums alone;
                    ' for example, 0 - 1,000,000 + 250,000 = -750,000.
                    SHU = 0 - Debet + Kredit
                Else
                    SHU = Reader.GetValue(0) - Debet + Kredit
                End If
            End While
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Needs COPY_NR and COPY_LR to have run. Without the row, the UPDATE changes nothing and
    ''' raises no error. Example: SHU_Awal 2,000,000 plus SHU 4,250,000 writes 6,250,000, replacing
    ''' the copied balance.
    ''' </summary>
    Public Sub UPDATE_SHU()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@SHU", SHU_Awal + SHU)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            .CommandText = "UPDATE Akun_Awal_Closed SET Saldo_Awal=@SHU Where KodeAkun=@KodeAkun"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try
        SQL_Conn.Close()
    End Sub

    Private Sub Tutup_Buku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the window inside the space below the ribbon and above the status strip, less 30.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Styles outside 0 to 9 keep the designer back colour.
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
        ' Theme names must match exactly. Any other name leaves the background image unchanged.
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

        ' The default range runs from 1 January to 31 December of the current year.
        dtDari.Value = New Date(Date.Today.Year, 1, 1)
        dtSampai.Value = New Date(Date.Today.Year, 12, 31)
    End Sub

    ''' <summary>
    ''' Only a Yes answer runs the close, and the steps keep a fixed order. The bar climbs by 10 per
    ''' step to 60, then jumps to 100 once the three SHU steps have finished.
    ''' </summary>
    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        Msg = MsgBox("Apakah anda yakin akan melakukan tutup buku pada periode tersebut.?", MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            ' Reset so that a second run in the same window starts from an empty bar.
            PB.Value = 0
            Me.Cursor = Cursors.WaitCursor
            Try
            ' The copy runs while the lines are still unposted; posting then makes them count in
            ' Akun_Awal and in the Posted=1 sums of SUM_SHU.
            If Not COPY_Detail() Then
                Me.Cursor = Cursors.Default
                ' Exit Sub leaves inside the Try, so the cursor is restored here by hand.
                Exit Sub
            End If
            PB.Value += 10
            UPDATE_JURNAL_Head()
            PB.Value += 10
            UPDATE_JURNAL_Detail()
            PB.Value += 10
            DELETE_Akun_Awal_Closed()
            PB.Value += 10
            COPY_NR()
            PB.Value += 10
            COPY_LR()
            PB.Value += 10
            SELECT_SHU_Awal()
            SUM_SHU()
            UPDATE_SHU()
            PB.Value = 100
            Me.Cursor = Cursors.Default
            MsgBox("Proses Tutup Buku Selesai", MsgBoxStyle.Information)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
End Class
