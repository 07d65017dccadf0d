' Lists journal detail rows for a date range in a grid, either all rows with debit and credit
' totals or only rows matching a keyword, depending on Jurnal_Type. On load the form sizes itself
' to the parent window, applies the saved style and theme, and hides the control group that the
' current mode does not use. Refresh picks the query text into strSQLDetail, then
' SELECT_Jurnal_Detail fills the shared dsJurnal and dtJurnal, and DGX_Jurnal binds and formats
' the grid. In "Jurnal Umum" mode SUM_DEBET and SUM_KREDIT then run their own queries for the
' totals. strSQLDetail must be set before SELECT_Jurnal_Detail runs.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Public Class Jurnal_Umum
    ''' <summary>
    ''' Query text run by SELECT_Jurnal_Detail; only btnRefresh_Click sets it, so it stays empty
    ''' until the first refresh.
    ''' </summary>
    Dim strSQLDetail As String

    Sub SELECT_Jurnal_Detail()
        cmdJurnal = New SqlCommand
        With cmdJurnal
            Try
                .Connection = SQL_Conn.Open
                .Parameters.Clear()
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
                ' The keyword is wrapped in percent signs so LIKE matches it anywhere, e.g. "kas"
                ' becomes "%kas%". The parameter is added in both modes, but only the search query
                ' refers to it.
                .Parameters.AddWithValue("@Keyword", "%" & txtKeyword.Text & "%")
                .CommandText = strSQLDetail
                daJurnal = New SqlDataAdapter(cmdJurnal)
                ' Clearing first keeps rows from earlier refreshes from piling up in the table.
                dsJurnal.Clear()
                daJurnal.Fill(dsJurnal, "MDT_Jurnal")
                dtJurnal = dsJurnal.Tables("MDT_Jurnal")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            ' This sits after the Try block, so the connection is closed whether the fill
            ' succeeded or failed.
            SQL_Conn.Close()
        End With


    End Sub

    Sub DGX_Jurnal()
        With Me.DGX
            Try
                ' Binds through the data set's view manager, with DataMember choosing the table
                ' that was just filled.
                .DataSource = dsJurnal.DefaultViewManager
                .DataMember = "MDT_Jurnal"
            Catch : End Try
            FORMAT_DGX()
        End With
        FORMAT_DGX()
    End Sub

    Sub FORMAT_DGX()
        With Me.DGX
            ' Cells can only be changed from code, so users cannot edit journal rows in the grid.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            'FORMAT GRID'
            Try
                ' Column indexes follow the column order of QJurnal_Detail; if the result has
                ' fewer columns, the error is swallowed and the remaining columns keep their
                ' default look.
                With .Columns(0)
                    .Width = 70
                End With
                With .Columns(1)
                    .Width = 70
                End With
                .Columns(2).Visible = False ''No_Trx 
                With .Columns(3)
                    .Width = 70
                End With
                With .Columns(4)
                    .Width = 200
                End With
                With .Columns(5)
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' Shows whole numbers with group separators, e.g. 1234567.4 shows as 1,234,567
                    ' under a culture that uses commas.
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

    Sub SUM_DEBET()
        cmdSumJurnal = New SqlCommand
        With cmdSumJurnal
            .Connection = SQL_Conn.Open
            ' The total covers every row in the date range, with no keyword filter, and BETWEEN
            ' includes both end dates.
            .CommandText = "Select Sum(Debet) From Jurnal_Detail Where Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With

        Try
            Reader = cmdSumJurnal.ExecuteReader
            txtSumDebet.Clear()
            Try
                While Reader.Read
                    ' SUM returns NULL when no rows fall in the range, and CDec then throws, so
                    ' the inner Catch shows 0 instead.
                    txtSumDebet.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
                End While
            Catch
                txtSumDebet.Text = 0
            End Try
        Finally
            ' Finally closes the connection even if ExecuteReader throws; there is no outer Catch,
            ' so that error still reaches the caller.
            SQL_Conn.Close()
        End Try
    End Sub

    Sub SUM_KREDIT()
        cmdSumJurnal = New SqlCommand
        With cmdSumJurnal
            .Connection = SQL_Conn.Open
            .CommandText = "Select Sum(Kredit) From Jurnal_Detail Where Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With

        Try
            Reader = cmdSumJurnal.ExecuteReader
            txtSumKredit.Clear()
            Try
                While Reader.Read
                    txtSumKredit.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
                End While
            Catch
                txtSumKredit.Text = 0
            End Try
        Finally
            SQL_Conn.Close()
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Jurnal_Type decides which query runs and whether totals are computed; a value matching
        ' neither case does nothing.
        Select Case Jurnal_Type
            Case "Jurnal Umum"
                strSQLDetail = "Select * From QJurnal_Detail Where Tanggal BETWEEN @Dari AND @Sampai Order By No_Trx"
                SELECT_Jurnal_Detail()
                DGX_Jurnal()
                SUM_DEBET()
                SUM_KREDIT()
            Case "Pencarian Transaksi"
                strSQLDetail = "Select * From QJurnal_Detail Where Tanggal BETWEEN @Dari AND @Sampai And (KodeAkun Like @Keyword Or NamaAkun Like @Keyword Or Debet Like @Keyword Or Kredit Like @Keyword Or Keterangan Like @Keyword) Order By No_Trx"
                ' An empty keyword would become "%%" and match every row, so a search needs text
                ' first.
                If txtKeyword.Text <> "" Then
                    Call SELECT_Jurnal_Detail()
                    ' dtJurnal can be Nothing if the query failed before any fill, which is why it
                    ' is checked before counting rows.
                    If dtJurnal IsNot Nothing AndAlso dtJurnal.Rows.Count > 0 Then
                        Call DGX_Jurnal()
                    Else
                        MsgBox("Transaksi Yang Mengandung Kata " & txtKeyword.Text & " Tidak Ditemukan", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                Else
                    MsgBox("Masukkan Kata Kunci Pencarian", MsgBoxStyle.Information)
                    txtKeyword.Select()
                    Exit Sub
                End If
        End Select

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Jurnal_Umum_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'FORM WILL ALWAYS FIT'
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        'DOTNETBAR'
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' FORMAT_DGX reuses this back color for alternating grid rows. Styles not listed here keep
        ' the form's existing color.
        If My.Settings.Style = eStyle.Office2007Blue Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = eStyle.Office2007Silver Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = eStyle.Office2007Black Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = eStyle.Office2007VistaGlass Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = eStyle.Office2010Silver Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = eStyle.Office2010Blue Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = eStyle.Office2010Black Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = eStyle.Windows7Blue Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = eStyle.VisualStudio2010Blue Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = eStyle.Metro Then Me.BackColor = Color.White

        'BACKGROUND'
        If My.Settings.Theme = "Silver" Then
            ' A theme name not listed below leaves the current background image in place.
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            ' This pattern is tiled rather than stretched, unlike the other images.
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


        'Jurnal Type
        Select Case Jurnal_Type
            Case "Jurnal Umum"
                ' Each mode hides the group it does not need, so the same form serves both general
                ' listing and search.
                grpSearch.Visible = False
            Case "Pencarian Transaksi"
                grpSub.Visible = False
        End Select
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Printing is refused when the grid is empty. Otherwise ReportType is set before the
        ' Report_Accounting form is shown inside the main window.
        If DGX.RowCount > 0 Then
            ReportType = "Jurnal Umum"
            With Report_Accounting
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        Else
            MsgBox("Tidak Ada Data Untuk Dicetak.", MsgBoxStyle.Information)
            Exit Sub
        End If

    End Sub

End Class
