' Builds an itemized sales report from a Crystal Reports template and shows it in the viewer. On
' load the form sizes and themes itself, fills the sales-type combo, ticks the all-types box, and
' reads the company name, address and phone into shared fields through GET_System. Refresh reloads
' the .rpt file and pushes those fields, the date range and the type as report parameters through
' GET_PARAMETER. It then sets a record selection formula from the dates, an optional location and
' an optional sales type, and hands the report to CR. GET_System must have run before
' GET_PARAMETER, because the parameters read the fields it fills.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared

Public Class R_Sales_Detail_Itemized
    Public Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand With {
            .Connection = SQL_Conn.Open,
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        }
        Reader = cmdSystem.ExecuteReader
        Try
            ' Each Read overwrites the three fields, so if System holds several rows the last one
            ' wins; the selected Promo column is never read.
            While Reader.Read
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            End While
        Catch ex As Exception
            ' Any exception while reading rows leaves "-" in all three fields, so the report
            ' parameters still get a value.
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub
    Public Sub GET_PARAMETER()
        ' Parameter definitions come from the loaded report, so this must run after cryRpt.Load;
        ' every name passed to Item must match a parameter defined in rptSales_Itemized.rpt.
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        ' Every parameter below repeats the same four steps: look up the definition, take its
        ' current values, add one discrete value, and apply the collection back.
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue() With {
            .Value = Naper
        }
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue() With {
            .Value = Alamat
        }
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue() With {
            .Value = Telpon
        }
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Dari")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue() With {
            .Value = dtDari.Value.Date
        }
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue() With {
            .Value = dtSampai.Value.Date
        }
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' With all types ticked the Tipe parameter gets a fixed label covering both kinds instead
        ' of the combo text.
        If chkAllType.Checked = True Then
            crParameterFieldLocation = crParameterFieldDefinitions.Item("Tipe")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue() With {
                .Value = "POS dan Faktur"
            }
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        Else
            crParameterFieldLocation = crParameterFieldDefinitions.Item("Tipe")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue() With {
                .Value = cboType.Text
            }
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        End If

    End Sub
    Private Sub Stock_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fills the MDI parent's client area, minus the ribbon and status strip heights and small
        ' margins.
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)
        StyleManager.ManagerStyle = My.Settings.Style
        Icon = My.Resources.Apotek
        ' A Style outside 0 to 9 matches no branch and leaves BackColor at its default.
        If My.Settings.Style = 0 Then
            BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = 1 Then
            BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = 2 Then
            BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = 3 Then
            BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = 4 Then
            BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = 6 Then
            BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = 7 Then
            BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = 9 Then
            BackColor = Color.White
        End If
        ' Theme names must match exactly; an unmatched name leaves the background image as it was.
        If My.Settings.Theme = "Silver" Then
            BackgroundImage = My.Resources.Silver
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            BackgroundImage = My.Resources.Light_Blue
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            BackgroundImage = My.Resources.Green_Doted
            BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            BackgroundImage = My.Resources.Pink
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            BackgroundImage = My.Resources.Yellow
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            BackgroundImage = My.Resources.Violet
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            BackgroundImage = Nothing
        End If
        With cboType
            ' These two items are the SalesType values compared in the selection formula in
            ' btnRefresh_Click.
            .Items.Add("POS")
            .Items.Add("Faktur")
            .Text = ""
        End With
        ' Starting with all types ticked lets the first refresh run without a combo choice.
        chkAllType.Checked = True
        GET_System()
    End Sub
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Application.DoEvents()
        ' Closing before Load lets the same cryRpt object be reused on every refresh.
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptSales_Itemized.rpt")
        ' Parameters are applied before the empty-type check below, so they are set even when the
        ' handler exits early.
        GET_PARAMETER()
        ' When MultiLocation is False the report is limited to the location in My.Settings; when
        ' True every location is included.
        If My.Settings.MultiLocation = False Then
            If chkAllType.Checked = False Then
                If cboType.Text = "" Then
                    MsgBox("Silahkan Pilih Tipe Penjualan", vbInformation)
                    Exit Sub
                Else
                    ' The dates go between # marks as Crystal date literals, and the range is
                    ' inclusive at both ends. Single quotes are doubled inside the string
                    ' literals, so a location O'Neil becomes 'O''Neil'.
                    cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {Jual_Detail.Lokasi}='" & Replace(My.Settings.Location, "'", "''") & "' AND {Jual_Head.SalesType}='" & Replace(cboType.Text, "'", "''") & "'"
                End If
            Else
                ' All types ticked: there is no SalesType condition, only the dates and the
                ' location.
                cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {Jual_Detail.Lokasi}='" & Replace(My.Settings.Location, "'", "''") & "' "
            End If
        Else
            If chkAllType.Checked = False Then
                If cboType.Text = "" Then
                    MsgBox("Silahkan Pilih Tipe Penjualan", vbInformation)
                    Exit Sub
                Else
                    cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {Jual_Head.SalesType}='" & Replace(cboType.Text, "'", "''") & "'"
                End If
            Else
                ' There are no location or type conditions, so every sale in the date range is
                ' selected.
                cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
            End If
        End If
        ' The report gets its formula and parameters before the viewer receives it, so the first
        ' render already uses them.
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub
End Class
