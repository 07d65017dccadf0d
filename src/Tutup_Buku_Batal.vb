' Reverses a period's book closing over the dates picked in dtDari and dtSampai, driven by
' btnProses_Click. It clears the Posted flag on journal heads and details in that range and
' deletes the matching Jurnal_Closed rows. It then rebuilds Akun_Awal_Closed from Akun_Awal and
' writes a recomputed balance into the row whose code is MDI_Parent.Laba_Ditahan. The steps must
' run in the button's order, because the later calculation reads class fields filled by earlier
' calls, and each step opens and closes SQL_Conn on its own.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class Tutup_Buku_Batal
    ''' <summary>
    ''' Shared state across calls: SELECT_SHU_Awal fills SHU_Awal, Debet_SHU_Posted and
    ''' Kredit_SHU_Posted fill Debet and Kredit, SUM_SHU fills SHU, and UPDATE_SHU reads SHU_Awal
    ''' and SHU.
    ''' </summary>
    Dim SHU, SHU_Awal, Debet, Kredit As Double
    Public Sub UPDATE_JURNAL_Detail()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            ' BETWEEN includes both end dates, and .Date drops the time part from both pickers.
            .CommandText = "UPDATE Jurnal_Detail Set Posted=0 WHERE Posted=1 And Tanggal BETWEEN @Dari AND @Sampai"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            SQL_Conn.Close()
            ' Closes the connection and rethrows, so btnProses_Click stops the remaining steps and
            ' shows the message.
            Throw
        End Try
        SQL_Conn.Close()
    End Sub
    Public Sub UPDATE_JURNAL_Head()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            .CommandText = "UPDATE Jurnal_Head Set Posted=0 WHERE Posted=1 and Tanggal BETWEEN @Dari AND @Sampai"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try
        SQL_Conn.Close()
    End Sub
    Public Sub DEELE_Detail_Closed()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            ' Unlike the other steps, a failure here is only shown in a message box and not
            ' rethrown, so btnProses_Click goes on to the next step.
            .CommandText = "Delete From Jurnal_Closed WHERE Tanggal BETWEEN @Dari AND @Sampai"
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    Public Sub DELETE_Akun_Awal_Closed()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' The whole table is emptied with no date filter, so the two COPY steps that follow
            ' leave it holding only fresh copies.
            .CommandText = "DELETE  FROM Akun_Awal_Closed"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try
        SQL_Conn.Close()
    End Sub
    Public Sub COPY_NR()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Copies the LR=0 accounts with their Saldo_Awal kept as is.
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

    Public Sub COPY_LR()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Copies the LR=1 accounts but writes 0 as their Saldo_Awal, so they restart from
            ' zero.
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
    
    Public Sub SELECT_SHU_Awal()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            ' If no row matches, the loop never runs and SHU_Awal keeps its previous value, which
            ' is 0 on a new form.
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
                ' SUM over no matching rows returns NULL, and assigning DBNull to a Double throws,
                ' so the Catch sets Debet to 0 in that case.
                Debet = Reader.GetValue(0)
            End While
        Catch ex As Exception
            Debet = 0
        End Try
        SQL_Conn.Close()
    End Sub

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
                ' Same rule as Debet: a NULL sum or any read error leaves Kredit at 0.
                Kredit = Reader.GetValue(0)
            End While
        Catch ex As Exception
            Kredit = 0
        End Try
        SQL_Conn.Close()
    End Sub

    Public Sub SUM_SHU()
        ' Both sums are read first because the formula below uses them. When run from
        ' btnProses_Click, journal rows in the chosen range were already set to Posted=0, so only
        ' posted rows outside the range are counted.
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
                If IsDBNull(Reader.GetValue(0)) Then
                    SHU = 0 - Debet + Kredit
                Else
                    ' Example: a RL_Awal total of 5000, Debet 1200 and Kredit 300 give SHU = 5000
                    ' - 1200 + 300 = 4100.
                    SHU = Reader.GetValue(0) - Debet + Kredit
                End If
            End While
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try
        SQL_Conn.Close()
    End Sub

    Public Sub UPDATE_SHU()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Needs SELECT_SHU_Awal and SUM_SHU to have run first. Example: SHU_Awal 2000 plus SHU
            ' 4100 writes 6100.
            .Parameters.AddWithValue("@SHU", SHU_Awal + SHU)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            ' Only updates the row that COPY_NR or COPY_LR just inserted, so if that code is in
            ' neither copy, no row changes.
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
        ' Caps the form height to fit inside the parent window. Example: a parent of 800 with a
        ' 150 ribbon and a 25 status strip gives a limit of 800 - 150 - 25 - 30 = 595.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        ' The saved style index picks a matching background color. Any index outside 0 to 9 keeps
        ' the default color.
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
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
        Tahun = Format(Date.Today, "yyyy")
        Bulan = 12
        ' Defaults the range to the whole current year, from 1 January to 31 December.
        dtDari.Value = "1/1/" & Tahun & ""
        dtSampai.Value = New Date(Tahun, Bulan, 31)
    End Sub

    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        Msg = MsgBox("Apakah anda yakin akan membatalkan tutup buku pada periode tersebut.?", MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            ' Six steps add 10 each, UPDATE_SHU adds 10 more, and the bar is then forced to 100.
            PB.Value = 0
            Me.Cursor = Cursors.WaitCursor
            Try
            UPDATE_JURNAL_Head()
            PB.Value += 10
            UPDATE_JURNAL_Detail()
            PB.Value += 10
            DEELE_Detail_Closed()
            PB.Value += 10
            DELETE_Akun_Awal_Closed()
            PB.Value += 10
            COPY_NR()
            PB.Value += 10
            COPY_LR()
            PB.Value += 10
            ' These three must run in this order, because UPDATE_SHU writes the sum of the fields
            ' that the first two fill.
            SELECT_SHU_Awal()
            SUM_SHU()
            UPDATE_SHU()
            PB.Value += 10
            PB.Value = 100
            Me.Cursor = Cursors.Default
            MsgBox("Proses Batal Tutup Buku Selesai", MsgBoxStyle.Information)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
End Class
