' Builds a daily sales graph for a chosen date range and shows it in a Crystal Reports viewer.
' Copy_Harian empties Grafik_Harian and refills it with one row per day, summing subtotal, cost
' and discount from JualDetail and deriving a profit percentage. Each button handler first
' refreshes that table, then loads a report file into the shared cryRpt, passes the range through
' GET_PARAMETER, attaches it to CR and calls DBLogon. GET_PARAMETER must run after Load, because
' it reads the parameter definitions of the report that is currently loaded.
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Public Class R_Grafik_Omzet_H

    Sub Copy_Harian()
        ' Day count includes both ends because one day is added to the end date, e.g. 1 Mar to 3
        ' Mar gives DateDiff(1 Mar, 4 Mar) = 3; if the end date is before the start, Jum is zero
        ' or negative and the loop adds no rows.
        Dim Jum As Integer = DateDiff(DateInterval.Day, dtDari.Value, DateAdd(DateInterval.Day, 1, dtSampai.Value))

        Dim CMD_Del As New SqlCommand
        With CMD_Del
            .Connection = SQL_Conn.Open
            ' Old rows are deleted so the report sees only the range being built now.
            .CommandText = "DELETE FROM Grafik_Harian"
            .ExecuteNonQuery()
        End With


        ' Both buttons are disabled because DoEvents below lets clicks through, and a second run
        ' would delete rows while this loop is still inserting.
        btnGrafik.Enabled = False
        btnValue.Enabled = False
        Try
        For i As Integer = 1 To Jum
            ' Keeps the form painting while many days are processed.
            Application.DoEvents()
            Dim Jumlah As Double
            Dim Modal As Double
            Dim Diskon As Double
            Dim Persen_Laba As Double
            Dim CMD_S As New SqlCommand
            ' Day i maps to start date plus i-1 days with the time removed, so the equality test
            ' matches rows whose TglFak holds that exact date.
            Dim Tgl As Date = DateAdd(DateInterval.Day, (i - 1), dtDari.Value.Date)
            With CMD_S
                .Connection = SQL_Conn.Open
                .CommandText = "Select SUM(SubTotal),SUM(SubHPP),SUM(SubDiscount) FROM JualDetail WHERE TglFak = @TglFak"
                .Parameters.AddWithValue("@TglFak", Tgl)
            End With
            Try
                Reader = CMD_S.ExecuteReader
                ' An aggregate query without GROUP BY always returns one row, so on a day with no
                ' sales the sums are NULL and CDbl fails into the Catch below. Example: 1000
                ' sales, 700 cost and 50 discount give (1000-700-50)/1000*100 = 25 percent.
                If Reader.Read Then
                    Jumlah = CDbl(Reader.GetValue(0))
                    Modal = CDbl(Reader.GetValue(1))
                    Diskon = CDbl(Reader.GetValue(2))
                    Persen_Laba = ((Jumlah - Modal - Diskon) / Jumlah) * 100
                Else
                    Jumlah = 0
                    Modal = 0
                    Diskon = 0
                    Persen_Laba = 0
                End If
            Catch ex As Exception
                ' Any read or conversion failure, including a day with no sales, is stored as a
                ' zero row, so every day in the range still gets a row.
                Jumlah = 0
                Modal = 0
                Diskon = 0
                Persen_Laba = 0
            Finally
                ' Reader is a shared field; it is closed before the INSERT, which runs while the
                ' connection still has this reader open otherwise.
                If Reader IsNot Nothing Then Reader.Close()
            End Try

            Dim CMD As New SqlCommand
            With CMD
                .Connection = SQL_Conn.Open
                .Parameters.Clear()
                ' Num is the 1-based day position, not the date. VALUES has no column list, so the
                ' value order must follow the column order of Grafik_Harian.
                .Parameters.AddWithValue("@Num", i)
                .Parameters.AddWithValue("@SubTotal", Jumlah)
                .Parameters.AddWithValue("@SubHPP", Modal)
                .Parameters.AddWithValue("@SubDiscount", Diskon)
                .Parameters.AddWithValue("@Persentase", Persen_Laba)
                .CommandText = "INSERT INTO Grafik_Harian VALUES (@Num,@SubTotal,@SubHPP,@SubDiscount,@Persentase)"
                .ExecuteNonQuery()
            End With
        Next
        Finally
            ' Buttons come back even when an insert throws; the exception still reaches the click
            ' handler.
            btnGrafik.Enabled = True
            btnValue.Enabled = True
        End Try
    End Sub

    Sub GET_PARAMETER()

        ' Parameters named Dari and Sampai must exist in the loaded report, and each receives the
        ' date part of its picker as a discrete value.
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Dari")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue

        crParameterDiscreteValue.Value = dtDari.Value.Date

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue

        crParameterDiscreteValue.Value = dtSampai.Value.Date

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    End Sub

    ''' <summary>
    ''' Fits the form inside the parent window minus ribbon and status strip, picks a back colour
    ''' per style and a background image per theme, and defaults the range to the current month.
    ''' </summary>
    Private Sub Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)
        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Blue Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Silver Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(214, Byte), Integer))
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Black Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007VistaGlass Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Silver Then Me.BackColor = System.Drawing.Color.WhiteSmoke
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Blue Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Black Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Windows7Blue Then Me.BackColor = System.Drawing.Color.WhiteSmoke
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(226, Byte), Integer))
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Metro Then Me.BackColor = System.Drawing.Color.White
        If My.Settings.Theme = "Silver" Then Me.BackgroundImage = My.Resources.Silver : Me.BackgroundImageLayout = ImageLayout.Stretch
        If My.Settings.Theme = "Light Blue" Then Me.BackgroundImage = My.Resources.Light_Blue : Me.BackgroundImageLayout = ImageLayout.Stretch
        If My.Settings.Theme = "Green Doted" Then Me.BackgroundImage = My.Resources.Green_Doted : Me.BackgroundImageLayout = ImageLayout.Tile
        If My.Settings.Theme = "Pink" Then Me.BackgroundImage = My.Resources.Pink : Me.BackgroundImageLayout = ImageLayout.Stretch
        If My.Settings.Theme = "Yellow" Then Me.BackgroundImage = My.Resources.Yellow : Me.BackgroundImageLayout = ImageLayout.Stretch
        If My.Settings.Theme = "Violet" Then Me.BackgroundImage = My.Resources.Violet : Me.BackgroundImageLayout = ImageLayout.Stretch
        If My.Settings.Theme = "None" Then Me.BackgroundImage = Nothing
        dtDari.Text = GetFirstDayOfMonth(Date.Today.Date)
        dtSampai.Text = GetLastDayOfMonth(Date.Today.Date)
    End Sub

    ''' <summary>
    ''' The table is refreshed before the report loads, so the report reads this range's rows.
    ''' cryRpt is closed before Load, so only one report file stays open.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrafik.Click
        Copy_Harian()
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptSales_Graph.rpt")
        With cryRpt.PrintOptions
            ' A printer setting failure only shows a message; the report is still given its
            ' parameters and displayed.
            Try
                .PrinterName = My.Settings.Printer_Name2
                .PaperSize = PaperSize.PaperLetter
                .PaperOrientation = PaperOrientation.Landscape
            Catch ex As Exception
                MsgBox("Oops!! Tampilan Laporan Tidak Pas. Silahkan Tentukan 2nd Printer Pada Tools-->Setting-->Peralatan Kasir", MsgBoxStyle.Information)
            End Try
        End With

        GET_PARAMETER()

        CR.ReportSource = cryRpt

        ' DBLogon runs last, after the viewer already has its report source.
        DBLogon()

    End Sub


    ''' <summary>
    ''' Same sequence as the graph button with the value report, but with no printer or paper
    ''' settings.
    ''' </summary>
    Private Sub btnValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValue.Click
        Copy_Harian()
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptSales_Graph_Value.rpt")

        GET_PARAMETER()

        CR.ReportSource = cryRpt

        DBLogon()

    End Sub
End Class
