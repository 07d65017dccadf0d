' Builds a general ledger view for one account. A refresh first confirms that the account code
' exists. It then loads that account's journal detail rows between two dates into a grid and
' computes the opening balance as of the start date and the closing balance at the end.
' btnRefresh_Click drives every step in a fixed order, and the steps pass results through the
' class fields. The balance steps therefore depend on the reads before them: HITUNG_Before needs
' Normal_Pos, Awal, D_Before and K_Before, and HITUNG_Saldo needs Before, Debet and Kredit. Each
' query opens SQL_Conn and closes it before the next query runs.
Imports System.Data.SqlClient
Public Class Buku_Besar
    Dim strSQLDetail As String
    ''' <summary>
    ''' The account's normal side as read from Akun_Daftar. Only "Debet" and "Kredit" change Before
    ''' and Saldo; any other value leaves them as they were after the last refresh.
    ''' </summary>
    Dim Normal_Pos As String
    Dim Awal As Double

    Dim Before As Double

    Dim D_Before As Double
    Dim K_Before As Double

    ''' <summary>
    ''' Debit total inside the range, including both end dates.
    ''' </summary>
    Dim Debet As Double

    Dim Kredit As Double

    Dim Saldo As Double

    ''' <summary>
    ''' Set by SELECT_Jurnal_Detail; btnRefresh_Click stops the whole refresh when it is False.
    ''' </summary>
    Dim Detail_OK As Boolean
    ''' <summary>
    ''' Fills table "MDT_Jurnal" in dsJurnal, which DGX_Jurnal binds by name. The dates are passed
    ''' with .Date, so the time of day on the pickers does not narrow the range.
    ''' </summary>
    Sub SELECT_Jurnal_Detail()
        cmdJurnal = New SqlClient.SqlCommand
        With cmdJurnal
            Try
                .Connection = SQL_Conn.Open
                .Parameters.Clear()
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
                .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
                .CommandText = strSQLDetail
                daJurnal = New SqlClient.SqlDataAdapter(cmdJurnal)
                ' Clearing first stops a refill from adding rows to those of an earlier refresh.
                dsJurnal.Clear()
                daJurnal.Fill(dsJurnal, "MDT_Jurnal")
                dtJurnal = dsJurnal.Tables("MDT_Jurnal")
                Detail_OK = True
            Catch ex As Exception
                Detail_OK = False
                MsgBox(ex.Message)
            End Try
            ' The connection is closed on both paths, after success and after a reported error.
            SQL_Conn.Close()
        End With

    End Sub
    ''' <summary>
    ''' Binds the grid to the table filled by SELECT_Jurnal_Detail, so that method must have run
    ''' first; any binding error is ignored.
    ''' </summary>
    Sub DGX_Jurnal()
        With DGX
            Try
                .DataSource = dsJurnal.DefaultViewManager
                .DataMember = "MDT_Jurnal"

            Catch

            End Try
        End With
        FORMAT_DGX()
        FORMAT_DGX()
    End Sub
    ''' <summary>
    ''' Column indexes follow the column order returned by QJurnal_Detail. If a column is missing,
    ''' the empty Catch skips all formatting after it.
    ''' </summary>
    Sub FORMAT_DGX()

        With DGX

            .EditMode = DataGridViewEditMode.EditProgrammatically
            ' Alternating rows take the form's back color, which the Load handler sets from the
            ' style.
            .AlternatingRowsDefaultCellStyle.BackColor = BackColor
            Try
                With .Columns(0)
                    .Width = 70
                End With
                With .Columns(1)
                    .Width = 70
                End With



                With .Columns(2)

                    .Visible = False
                End With

                With .Columns(3)
                    .Width = 70
                End With
                With .Columns(4)
                    .Width = 200
                End With
                With .Columns(5)
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' The format rounds to whole units with thousands separators, so 1234567.8
                    ' shows as 1,234,568.
                    .DefaultCellStyle.Format = "###,##0"
                End With
                With .Columns(6)
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0"
                End With

                With .Columns(7)

                    .Width = 240
                End With
            Catch

            End Try
        End With
    End Sub
    ''' <summary>
    ''' Reads the normal side and the opening balance. If several rows match, the last row's values
    ''' win. If none match, the values from the previous refresh stay. A failure, such as a NULL
    ''' Saldo_Awal that cannot convert, shows "Error" and likewise leaves the previous values.
    ''' </summary>
    Sub GET_Awal()
        Dim cmdAwal As New SqlClient.SqlCommand
        With cmdAwal
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Normal_Post),(Saldo_Awal) From Akun_Daftar Where KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
        End With
        Try
            Reader = cmdAwal.ExecuteReader
            While Reader.Read
                Normal_Pos = Reader.GetValue(0).ToString
                Awal = Reader.GetValue(1)

            End While
        Catch
            MsgBox("Error")
        End Try
        SQL_Conn.Close()
    End Sub
    Sub SUM_DEBET_Before()
        cmdSumJurnal = New SqlClient.SqlCommand
        With cmdSumJurnal
            .Connection = SQL_Conn.Open
            .CommandText = "Select Sum(Debet) From Jurnal_Detail Where Tanggal< @Dari AND KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))

        End With
        Try
            Reader = cmdSumJurnal.ExecuteReader
            ' A Sum over no matching rows returns NULL, which is read as 0.
            While Reader.Read
                D_Before = If(IsDBNull(Reader.GetValue(0)), 0.0, CDbl(Reader.GetValue(0)))
                ' Each of the four sum queries adds 10 per row read, and btnRefresh_Click sets the
                ' bar to 100 at the end.
                Progress.Value += 10
            End While

        Catch ex As Exception
            D_Before = 0
            MsgBox(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Works like SUM_DEBET_Before but totals the Kredit column into K_Before.
    ''' </summary>
    Sub SUM_KREDIT_Before()
        cmdSumJurnal = New SqlClient.SqlCommand
        With cmdSumJurnal
            .Connection = SQL_Conn.Open
            .CommandText = "Select Sum(Kredit) From Jurnal_Detail Where Tanggal< @Dari And KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))

        End With
        ' Empties the period credit box early; SUM_KREDIT fills it again later in the same
        ' refresh.
        txtSumKredit.Clear()
        Try
            Reader = cmdSumJurnal.ExecuteReader
            While Reader.Read
                K_Before = If(IsDBNull(Reader.GetValue(0)), 0.0, CDbl(Reader.GetValue(0)))

                Progress.Value += 10
            End While

        Catch ex As Exception
            K_Before = 0
            MsgBox(ex.Message)
        End Try
        SQL_Conn.Close()

    End Sub
    ''' <summary>
    ''' With Awal 1,000,000, D_Before 300,000 and K_Before 100,000, a debit-normal account gives
    ''' 1,200,000, while a credit-normal account gives 800,000.
    ''' </summary>
    Sub HITUNG_Before()
        If Normal_Pos = "Debet" Then
            Before = Awal + D_Before - K_Before
        ElseIf Normal_Pos = "Kredit" Then
            Before = Awal + K_Before - D_Before
        End If
        txtAwal.Text = Format(CDec(Before), "###,##0")
    End Sub
    ''' <summary>
    ''' BETWEEN includes both end dates, which fits the strict "&lt;" of the earlier sums, so each
    ''' row lands in exactly one total.
    ''' </summary>
    Sub SUM_DEBET()
        cmdSumJurnal = New SqlClient.SqlCommand
        With cmdSumJurnal
            .Connection = SQL_Conn.Open
            .CommandText = "Select Sum(Debet) From Jurnal_Detail Where KodeAkun=@KodeAkun AND Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)

        End With
        ' The box is refilled after the Try, so it shows 0 if the query failed.
        txtSumDebet.Clear()
        Try
            Reader = cmdSumJurnal.ExecuteReader
            While Reader.Read
                Debet = If(IsDBNull(Reader.GetValue(0)), 0.0, CDbl(Reader.GetValue(0)))

                Progress.Value += 10
            End While

        Catch ex As Exception
            Debet = 0
            MsgBox(ex.Message)
        End Try
        txtSumDebet.Text = Format(CDec(Debet), "###,##0")
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Mirrors SUM_DEBET for the Kredit column and txtSumKredit.
    ''' </summary>
    Sub SUM_KREDIT()
        cmdSumJurnal = New SqlClient.SqlCommand
        With cmdSumJurnal
            .Connection = SQL_Conn.Open
            .CommandText = "Select Sum(Kredit) From Jurnal_Detail Where KodeAkun=@KodeAkun AND Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)

        End With
        txtSumKredit.Clear()
        Try
            Reader = cmdSumJurnal.ExecuteReader
            While Reader.Read
                Kredit = If(IsDBNull(Reader.GetValue(0)), 0.0, CDbl(Reader.GetValue(0)))

                Progress.Value += 10
            End While

        Catch ex As Exception
            Kredit = 0
            MsgBox(ex.Message)
        End Try
        txtSumKredit.Text = Format(CDec(Kredit), "###,##0")
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Continuing the example, Before 1,200,000 with Debet 500,000 and Kredit 200,000 gives
    ''' 1,500,000 for a debit-normal account.
    ''' </summary>
    Sub HITUNG_Saldo()
        If Normal_Pos = "Debet" Then
            Saldo = Before + Debet - Kredit
        ElseIf Normal_Pos = "Kredit" Then
            Saldo = Before + Kredit - Debet
        End If
        txtSaldo.Text = Format(CDec(Saldo), "###,##0")
    End Sub
    ''' <summary>
    ''' Validates the entered code. An empty txtNakun is the signal btnRefresh_Click tests. A query
    ''' exception is swallowed and leaves txtNakun unchanged.
    ''' </summary>
    Sub CEK_Akun()
        cmdAkun = New SqlClient.SqlCommand
        With cmdAkun
            .Connection = SQL_Conn.Open
            .CommandText = "Select (KodeAkun),(NamaAkun) From Akun_Daftar Where KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)

        End With
        Try
            Reader = cmdAkun.ExecuteReader
            If Reader.Read Then
                txtNakun.Text = Reader.GetValue(1)
                btnRefresh.Focus()
            Else
                txtNakun.Text = ""
                MsgBox("Akun Dengan Nomor " & txtNokun.Text & " Tidak Ditemukan. Tekan F5 Untuk Mencari", MsgBoxStyle.Information)
                txtNokun.Select()
            End If
        Catch ex As Exception

        End Try
        SQL_Conn.Close()

    End Sub
    ''' <summary>
    ''' The steps must run in this order because each one reads fields written by the steps before
    ''' it.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        strSQLDetail = "Select * From QJurnal_Detail Where KodeAkun=@KodeAkun AND Tanggal BETWEEN @Dari AND @Sampai Order By No_Trx"

        CEK_Akun()
        If txtNakun.Text <> "" Then
            Progress.Value = 0
            SELECT_Jurnal_Detail()
            ' Print stays disabled when the rows could not be loaded, and the stale balances are
            ' not recomputed.
            If Not Detail_OK Then
                btnPrint.Enabled = False
                Exit Sub
            End If
            DGX_Jurnal()
            GET_Awal()
            SUM_DEBET_Before()
            SUM_KREDIT_Before()
            HITUNG_Before()
            SUM_DEBET()
            SUM_KREDIT()
            HITUNG_Saldo()
            Progress.Value = 100
            ' Print is enabled only after a refresh has run to the end.
            btnPrint.Enabled = True
        Else
            MsgBox("Akun Tidak Ditemukan. Tekan F5 Untuk Mencari", MsgBoxStyle.Information)
            txtNokun.Select()
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' F5 sets StatusAkun and opens Find_Account inside the MDI parent. Enter validates the typed
    ''' code right away.
    ''' </summary>
    Private Sub txtNokun_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNokun.KeyDown
        If e.KeyCode = Keys.F5 Then
            With Find_Account
                StatusAkun = "Buku Besar"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        ElseIf e.KeyCode = Keys.Enter Then
            CEK_Akun()
        End If
    End Sub

    ''' <summary>
    ''' Shrinks the form to fit the MDI parent's height minus the ribbon, the status strip and a
    ''' 30-pixel margin.
    ''' </summary>
    Private Sub Buku_Besar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Styles 0 to 9 each set a back color; any other value keeps the designer color.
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
        ' An unrecognized theme name leaves the background image as it is.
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
        ' Print starts disabled until a refresh succeeds.
        btnPrint.Enabled = False
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' ReportType is assigned before Report_Accounting is shown inside the MDI parent.
        ReportType = "Buku Besar"
        With Report_Accounting
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

End Class
