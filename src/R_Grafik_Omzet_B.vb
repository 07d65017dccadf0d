' Builds a per-month sales summary for one year and shows it in a Crystal Reports viewer. Each
' button handler first calls Copy_Bulanan, which empties Grafik_Bulanan and then, for months 1 to
' 12 of the year in txtTahun, sums SubTotal, SubHPP and SubDiscount from JualDetail and inserts
' one row with a margin percentage. The handler then reloads cryRpt from a report file and sets
' its "Judul" parameter to a title that includes the year. It then binds the report to the CR
' viewer and calls DBLogon. The form load sizes the window inside its parent, applies the style
' and theme settings, and sets the year to the current one.
Imports System.Data
Imports System.Data.SqlClient


Public Class R_Grafik_Omzet_B
    Public Sub Copy_Bulanan()
        Dim CmD0 As New SqlClient.SqlCommand
        With CmD0
            .Connection = SQL_Conn.Open
            ' Old rows are removed before any month is computed, so a full run leaves only the
            ' twelve rows inserted below.
            .CommandText = "DELETE FROM Grafik_Bulanan"
            .ExecuteNonQuery()
        End With

        ' The buttons stay disabled while DoEvents lets the form handle input, so no second
        ' rebuild can start mid-loop. The Finally block turns them back on even when a query
        ' throws.
        btnGrafik.Enabled = False
        btnValue.Enabled = False
        Try
        For a As Integer = 1 To 12
            Application.DoEvents()
            Dim CmD As New SqlCommand
            ' For month 3 the string is the year text followed by "-3-1". Tgl1 and Tgl2 then bound
            ' that month in an inclusive BETWEEN.
            Dim Tgl1 As Date = GetFirstDayOfMonth(txtTahun.Text + "-" + a.ToString + "-1")
            Dim Tgl2 As Date = GetLastDayOfMonth(txtTahun.Text + "-" + a.ToString + "-1")

            With CmD
                .Connection = SQL_Conn.Open
                .Parameters.AddWithValue("@Tgl1", Tgl1)
                .Parameters.AddWithValue("@Tgl2", Tgl2)
                .CommandText = "Select SUM(SubTotal),SUM(SubHPP),SUM(SubDiscount) FROM JualDetail WHERE TglFak BETWEEN @Tgl1 AND @Tgl2"

                Dim subtotal As Double
                Dim subhpp As Double
                Dim subdiscount As Double
                Dim persentase As Double

                Try
                    Reader = CmD.ExecuteReader
                    ' SUM over no matching rows still returns one row, holding NULL. A month
                    ' without sales therefore takes the Else branch and is stored as zeros.
                    If Reader.Read = True AndAlso Not Reader.IsDBNull(0) Then
                        subtotal = Reader.GetValue(0)
                        subhpp = Reader.GetValue(1)
                        subdiscount = Reader.GetValue(2)
                        ' Margin percentage after cost and discount. For example, subtotal 1000,
                        ' HPP 700 and discount 50 give (1000 - 700 - 50) / 1000 * 100 = 25.
                        persentase = ((subtotal - subhpp - subdiscount) / subtotal) * 100
                    Else
                        subtotal = 0
                        subhpp = 0
                        subdiscount = 0
                        persentase = 0
                    End If
                Catch ex As Exception
                    ' The exception is rethrown, so that month's INSERT is skipped and the loop
                    ' stops. Finally still closes the shared Reader.
                    subtotal = 0
                    subhpp = 0
                    subdiscount = 0
                    persentase = 0
                    Throw
                Finally
                    If Reader IsNot Nothing Then Reader.Close()
                End Try

                Dim CmD2 As New SqlCommand
                With CmD2
                    ' The INSERT runs only after the Finally above has closed the reader.
                    .Connection = SQL_Conn.Open
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Bulan", a)
                    .Parameters.AddWithValue("@SubTotal", subtotal)
                    .Parameters.AddWithValue("@SubHPP", subhpp)
                    .Parameters.AddWithValue("@SubDiscount", subdiscount)
                    .Parameters.AddWithValue("@Persentase", persentase)
                    ' No column list is given, so the parameter order must match the column order
                    ' of Grafik_Bulanan.
                    .CommandText = "INSERT INTO Grafik_Bulanan VALUES (@Bulan,@SubTotal,@SubHPP,@SubDiscount,@Persentase)"
                    .ExecuteNonQuery()
                End With

            End With
        Next
        Finally
            btnGrafik.Enabled = True
            btnValue.Enabled = True
        End Try

    End Sub
    Public Sub GET_PARAMETER()
        ' This must run after cryRpt.Load, because it reads the parameter definitions of the
        ' report that is loaded at that moment. The title value is added to "Judul" and then
        ' applied.
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Judul")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = "GRAFIK OMZET BULANAN TAHUN " + txtTahun.Text + ""
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    End Sub
    Public Sub GET_PARAMETER_VALUE()
        ' This sets the same "Judul" parameter as GET_PARAMETER, but with the title used by the
        ' value report.
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Judul")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = "OMZET BULANAN TAHUN " + txtTahun.Text + ""
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
    Private Sub Stock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The form fills the parent minus the ribbon, the status strip and a 40-pixel margin. For
        ' example, 800 - 150 - 22 - 40 = 588 high.
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)
        StyleManager.ManagerStyle = My.Settings.Style

        Me.Icon = My.Resources.Apotek

        ' Style indexes 0 to 9 each pick a background colour. Any other value leaves the colour
        ' unchanged.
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
        ' A theme name that matches none of these branches leaves the background image as it is.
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

        ' A four-digit year, which Copy_Bulanan joins into its date strings.
        txtTahun.Text = Format(Date.Today.Date, "yyyy")
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrafik.Click

        ' The summary table is rebuilt before the report is loaded, so the report reads the
        ' freshly inserted rows.
        Call Copy_Bulanan()

        ' The previously loaded report is closed before the graph layout is loaded into the same
        ' object.
        cryRpt.Close()

        cryRpt.Load(Application.StartupPath & "\Report\rptSales_Graph_Bulanan.rpt")

        With cryRpt.PrintOptions
            ' If the printer settings fail, a message is shown, but the report is still built and
            ' shown.
            Try
                .PrinterName = My.Settings.Printer_Name2
                .PaperSize = CrystalDecisions.[Shared].PaperSize.PaperLetter
                .PaperOrientation = CrystalDecisions.[Shared].PaperOrientation.Landscape
            Catch ex As Exception
                MsgBox("Oops!! Tampilan Laporan Tidak Pas. Silahkan Tentukan 2nd Printer Pada Tools-->Setting-->Peralatan Kasir", MsgBoxStyle.Information)
            End Try
        End With

        Call GET_PARAMETER()

        CR.ReportSource = cryRpt

        Call DBLogon()
    End Sub

    Private Sub btnValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValue.Click

        ' This follows the same order as the graph button but uses the value layout, and it sets
        ' no print options.
        Call Copy_Bulanan()

        cryRpt.Close()

        cryRpt.Load(Application.StartupPath & "\Report\rptSales_Graph_Bulanan_Value.rpt")

        Call GET_PARAMETER_VALUE()

        CR.ReportSource = cryRpt

        Call DBLogon()
    End Sub

End Class
