' Builds a sales-detail Crystal report for a chosen date range and sale type. On load, the form
' sizes itself to the parent window, applies the saved style and theme, fills the sale-type list,
' and reads the company name, address and phone into the Naper, Alamat and Telpon variables
' through GET_System. Each refresh first loads a .rpt file. GET_PARAMETER then fills that report's
' parameters, a record selection formula is set, and the report is bound to the CR viewer. The
' header values must be read before GET_PARAMETER, and a report must be loaded first, because the
' parameters belong to the loaded definition.
Imports CrystalDecisions.Reporting
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Data.SqlClient

Public Class R_Sales_Detail

    Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Reader = cmdSystem.ExecuteReader

        ''''''''''''''''''''READ DATA''''''''''''''''''''
        Try
            ' If several rows come back, each row overwrites the last, so the final row wins. If
            ' no rows come back, the three variables keep whatever values they held before.
            While Reader.Read
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            End While
        Catch ex As Exception
            ' If reading fails, the report header shows "-" placeholders instead of stopping the
            ' form from loading.
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try

        SQL_Conn.Close()

    End Sub
    Sub GET_PARAMETER()
        ' Needs cryRpt to hold a report that defines the parameters Naper, Alamat, Telpon, Dari,
        ' Sampai and Tipe. Each block below fetches the current values, adds one discrete value
        ' and applies it back to the report.
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'dari tgl
        crParameterFieldLocation = crParameterFieldDefinitions("Dari")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' .Date drops the time of day, so the picker's clock time never reaches the report
        ' parameter.
        crParameterDiscreteValue.Value = dtDari.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'sampai tgl
        crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtSampai.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' When all types are selected, the Tipe parameter gets the literal text "Semua" instead of
        ' the combo box text.
        If chkAllType.Checked = True Then
            crParameterFieldLocation = crParameterFieldDefinitions("Tipe")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = "Semua"
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        Else
            crParameterFieldLocation = crParameterFieldDefinitions("Tipe")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = cboType.Text
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        End If
    End Sub

    Private Sub Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fits the form inside the parent's client area. For example, a 1024x768 parent with a
        ' 150-high ribbon and a 22-high status strip gives a 1004x556 form.
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)

        ' Style indexes 0 to 9 each set a back colour. Any other value leaves the designer's
        ' colour in place.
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
        ' Green Doted is tiled and the other images are stretched. A theme name that matches none
        ' of these leaves the current background image unchanged.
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

        ' Four fixed sale types are added. The text is cleared so no type is preselected.
        With cboType
            .Items.Add("Resep")
            .Items.Add("UPDS")
            .Items.Add("Bebas/OTC")
            .Items.Add("Other")
            .Text = ""
        End With
        ' Starts in all-types mode, so a first refresh works without choosing a type.
        chkAllType.Checked = True
        GET_System()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Lets pending window messages run before the report load blocks the UI thread.
        Application.DoEvents()

        ' Closes the previously loaded report before loading a fresh copy, so filters from the
        ' last refresh do not carry over.
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptSales.rpt")

        ' Parameters are applied before the type check below. If no type is chosen, the method
        ' exits with the viewer left unchanged.
        GET_PARAMETER()
        ' In single-location mode, rows are limited to My.Settings.Location. In multi-location
        ' mode, the location filter is left out.
        If My.Settings.MultiLocation = False Then
            If chkAllType.Checked = False Then 'TIDAK SEMUA TIPE
                If cboType.Text = "" Then
                    MsgBox("Silahkan Pilih Tipe Penjualan", MsgBoxStyle.Information)
                    Exit Sub
                End If
                ' Dates are joined into the formula as text in the current culture's format.
                ' Apostrophes in the type are doubled so they stay inside the quoted literal. For
                ' example, choosing Bebas/OTC adds {Jual_Head.Jenis}='Bebas/OTC'.
                cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {Jual_Detail.Lokasi}='" & My.Settings.Location & "' AND {Jual_Head.Jenis}='" & cboType.Text.Replace("'", "''") & "'"
            Else 'SEMUA TIPE
                cryRpt.Close()
                ' The all-types path uses a different report file. GET_PARAMETER must run again
                ' because the newly loaded definition has no parameter values yet.
                cryRpt.Load(Application.StartupPath & "\Report\rptSales_Detail_AllType.rpt")
                GET_PARAMETER()
                ' No type condition is added here, so every sale type in the range and location is
                ' included.
                cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {Jual_Detail.Lokasi}='" & My.Settings.Location & "' "
            End If
        Else
            If chkAllType.Checked = False Then 'TIDAK SEMUA TIPE
                If cboType.Text = "" Then
                    MsgBox("Silahkan Pilih Tipe Penjualan", MsgBoxStyle.Information)
                    Exit Sub
                End If
                ' Same as the single-location case, but without the location condition.
                cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {Jual_Head.Jenis}='" & cboType.Text.Replace("'", "''") & "'"
            Else 'SEMUA TIPE
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptSales_Detail_AllType.rpt")
                GET_PARAMETER()
                ' Only the date range filters rows, across every location and type.
                cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
            End If
        End If


        ' The viewer is bound only after the formula is set, so it shows the filtered report.
        ' DBLogon runs after this binding.
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub

End Class
