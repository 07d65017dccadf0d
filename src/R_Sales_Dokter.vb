' Builds a per-doctor sales report over a date range with Crystal Reports. On load the form sizes
' and styles itself, fills the doctor combo box from the Dokter table, ticks the all-doctors box
' and reads the company header into the shared Naper, Alamat and Telpon through GET_System.
' Refresh loads one of two report templates, then GET_PARAMETER copies those header values, both
' dates and a Tipe label into the report's parameters. It then sets a record selection formula on
' invoice date, plus doctor code when one doctor is chosen, and binds the report to the CR viewer.
' GET_System must have run before GET_PARAMETER, and a report must be loaded first, because the
' parameter collection belongs to whichever report cryRpt currently holds.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar

Public Class R_Sales_Dokter
    ''' <summary>
    ''' Reads the System table into the shared header fields; with several rows the loop keeps the
    ''' last row's values, and any read error sets all three to "-".
    ''' </summary>
    Public Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Reader = cmdSystem.ExecuteReader
        Try
            While Reader.Read
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            End While
        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Each block below follows one pattern: look up a parameter by name, take its current values,
    ''' add one discrete value and apply the collection back to the report.
    ''' </summary>
    Public Sub GET_PARAMETER()
        ' Get the collection of parameter fields from the report
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        ' Get the first parameter field instance from the total collection of parameters in the report
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        ' Once you have the values, remember to add them to current values and reapply the settings
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Dari")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' .Date drops the time part, so a picker showing 14:30 on a day passes midnight of that
        ' day.
        crParameterDiscreteValue.Value = dtDari.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtSampai.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' Tipe is only a label: it holds the fixed text "Semua Dokter", or else the combo's
        ' displayed text (the doctor's Nama, not the Kode used for filtering).
        If chkAllDokter.Checked = True Then
            crParameterFieldLocation = crParameterFieldDefinitions.Item("Tipe")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = "Semua Dokter"
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        Else
            crParameterFieldLocation = crParameterFieldDefinitions.Item("Tipe")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = cboDokter.Text
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        End If
    End Sub

    Private Sub Stock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fits the form inside the parent's client area; for example, a parent 1024 wide gives a
        ' form 1004 wide.
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each pick a back colour (4 and 7 share WhiteSmoke); any other value
        ' keeps the designer colour.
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
        ' Only Green Doted tiles its image, and the other named themes stretch theirs; an
        ' unmatched theme name leaves the current image in place.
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
        Try
            cmdDokter = New SqlCommand
            cmdDokter.Connection = SQL_Conn.Open
            cmdDokter.CommandType = CommandType.Text
            cmdDokter.CommandText = "Select * From Dokter"
            daDokter = New SqlDataAdapter(cmdDokter)
            ' Clearing first keeps a repeat load from appending duplicate doctor rows to
            ' MDT_Dokter.
            dsDokter.Clear()
            daDokter.Fill(dsDokter, "MDT_Dokter")
            SQL_Conn.Close()
            dtDokter = dsDokter.Tables("MDT_Dokter")
            With cboDokter
                .DataSource = dsDokter.Tables("MDT_Dokter")
                .DisplayMember = "Nama"
                .ValueMember = "Kode"
                ' Clearing the text after binding drops the auto-selected first doctor; that
                ' raises TextChanged, which ticks chkAllDokter.
                .Text = ""
            End With
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
        chkAllDokter.Checked = True
        ' Loads the header values now, so they are ready before the first refresh.
        GET_System()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Application.DoEvents()
        ' Closes any previously loaded report before loading the template again.
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptSales_Dokter.rpt")
        GET_PARAMETER()
        ' Single-doctor path: with no doctor chosen it warns and leaves, and the viewer keeps
        ' whatever it showed before.
        If chkAllDokter.Checked = False Then
            If cboDokter.Text = "" Then
                MsgBox("Silahkan Pilih Dokter", vbInformation)
                Exit Sub
            Else
                ' Filters on the doctor's Kode through SelectedValue; & "" turns Nothing into an
                ' empty string, and doubling quotes keeps a code such as O'N inside the literal as
                ' 'O''N'. Dates are inserted in their default string form between # marks.
                cryRpt.RecordSelectionFormula = "{JualHead.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {JualHead.Dokter}='" & Replace(cboDokter.SelectedValue & "", "'", "''") & "'"
            End If
        Else
            ' All-doctors path: the template loaded above is discarded and the All template is
            ' loaded, so parameters must be applied again to the new report.
            cryRpt.Close()
            cryRpt.Load(Application.StartupPath & "\Report\rptSales_Dokter_All.rpt")
            GET_PARAMETER()
            cryRpt.RecordSelectionFormula = "{JualHead.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        End If
        ' The viewer gets the report only after parameters and the selection formula are set, and
        ' DBLogon runs after that binding.
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub

    ''' <summary>
    ''' Keeps the checkbox in step with the combo: empty text means all doctors, and any typed or
    ''' selected text switches to the single-doctor report.
    ''' </summary>
    Private Sub cboDokter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDokter.TextChanged
        If cboDokter.Text = "" Then
            chkAllDokter.Checked = True
        Else
            chkAllDokter.Checked = False
        End If
    End Sub
End Class
