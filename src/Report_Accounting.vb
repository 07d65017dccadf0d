' Loads one of several Crystal Reports accounting report files, chosen by the shared ReportType
' string, into the shared cryRpt document, fills its parameter fields and sets up its database
' logon. On form load, Report_Load sizes and colours the form, reads the company header through
' GET_System, loads the .rpt file and for journal and ledger reports sets a record selection
' formula. It then calls GET_PARAMETER, assigns the report to CR and calls the logon routine for
' that report. GET_PARAMETER reads parameter definitions from cryRpt, so it works only after
' cryRpt.Load has run. Company name, address and phone pass from GET_System to GET_PARAMETER
' through the shared Naper, Alamat and Telpon variables.
Imports System.Data.SqlClient
Public Class Report_Accounting
    ''' <summary>
    ''' Both hold only the date part, because every source is read through .Value.Date, so a picker
    ''' showing 14:35 yields midnight of that day.
    ''' </summary>
    Public Dari, Sampai As DateTime

    ''' <summary>
    ''' Requires cryRpt to hold the report for the current ReportType, since parameter names are
    ''' looked up in that report's definitions; it re-reads the company header first so Naper,
    ''' Alamat and Telpon are current.
    ''' </summary>
    Public Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        GET_System()
        ' Jurnal Umum and Buku Besar take their period from their own forms; the other cases from
        ' the Report form. If ReportType matches no case, Dari and Sampai keep their earlier values.
        Select Case ReportType
            Case "Jurnal Umum"
                Dari = Jurnal_Umum.dtDari.Value.Date
                Sampai = Jurnal_Umum.dtSampai.Value.Date
            Case "Neraca Saldo"
                Dari = Report.dtDari.Value.Date
                Sampai = Report.dtSampai.Value.Date
            Case "Neraca Vertical"
                Dari = Report.dtDari.Value.Date
                Sampai = Report.dtSampai.Value.Date

                ' Every parameter is set the same way: get its definition by name, take its
                ' CurrentValues collection, add a new discrete value, then ApplyCurrentValues so
                ' the report uses the collection.
                crParameterFieldLocation = crParameterFieldDefinitions.Item("RL")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParameterDiscreteValue.Value = Report.RL
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Sum_Passiva")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParameterDiscreteValue.Value = Report.Passiva
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Aktiva")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                ' Aktiva and Passiva get the fixed values 1 and 2, the same values the Neraca
                ' Horizontal case passes.
                crParameterDiscreteValue.Value = 1
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Passiva")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParameterDiscreteValue.Value = 2
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
            Case "Rugi Laba"
                Dari = Report.dtDari.Value.Date
                Sampai = Report.dtSampai.Value.Date
            Case "Chart Rugi Laba"
                Dari = Report.dtDari.Value.Date
                Sampai = Report.dtSampai.Value.Date
            Case "Buku Besar"
                Dari = Buku_Besar.dtDari.Value.Date
                Sampai = Buku_Besar.dtSampai.Value.Date

                crParameterFieldLocation = crParameterFieldDefinitions.Item("NoKun")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                ' The ledger parameters take the text boxes' Text exactly as typed, so Saldo_Awal
                ' and Saldo_Akhir reach the report as strings, not converted numbers.
                crParameterDiscreteValue.Value = Buku_Besar.txtNokun.Text
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("NaKun")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParameterDiscreteValue.Value = Buku_Besar.txtNakun.Text
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Saldo_Awal")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParameterDiscreteValue.Value = Buku_Besar.txtAwal.Text
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Saldo_Akhir")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParameterDiscreteValue.Value = Buku_Besar.txtSaldo.Text
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
            Case "Neraca Horizontal"
                Dari = Report.dtDari.Value.Date
                Sampai = Report.dtSampai.Value.Date

                ' Unlike Neraca Vertical, this case also passes Sum_Aktiva from Report.Aktiva,
                ' alongside RL and Sum_Passiva.
                crParameterFieldLocation = crParameterFieldDefinitions.Item("Aktiva")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParameterDiscreteValue.Value = 1
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Passiva")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParameterDiscreteValue.Value = 2
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("RL")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParameterDiscreteValue.Value = Report.RL
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Sum_Aktiva")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParameterDiscreteValue.Value = Report.Aktiva
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Sum_Passiva")
                crParameterValues = crParameterFieldLocation.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                crParameterDiscreteValue.Value = Report.Passiva
                crParameterValues.Add(crParameterDiscreteValue)

                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        End Select

        ' These five parameters are set after the Select for every ReportType, so each report file
        ' loaded in Report_Load is asked for Dari, Sampai, Naper, Alamat and Telpon by name.
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Dari")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Dari
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Sampai
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        ' Naper, Alamat and Telpon come from the GET_System call at the start of this method.
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    End Sub

    ''' <summary>
    ''' Reads company name, address and phone from the System table into Naper, Alamat and Telpon.
    ''' With several rows, the last row read wins. With no rows, the three keep their earlier
    ''' values. If reading a row throws, all three become "-".
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        ' ExecuteReader sits outside the Try, so a failing query or connection reaches the caller
        ' instead of setting the "-" defaults.
        Reader = cmdSystem.ExecuteReader
        Try
            Do While Reader.Read
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            Loop
        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        ' Runs on both the normal path and after the Catch, so the connection is closed once the
        ' read ends, either way.
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Sets UserID and Password from My.Settings on the shared connection info and then loops over
    ''' every table of cryRpt, calling ApplyLogOnInfo on each.
    ''' </summary>
    Sub Login_DB()

        crConnectionInfo.UserID = My.Settings.UserID
        crConnectionInfo.Password = My.Settings.Password
        crConnectionInfo.Type = 4
        CrTables = cryRpt.Database.Tables
        For Each CrTable In CrTables
            crtableLogoninfo.ConnectionInfo = crConnectionInfo
            crtableLogoninfo = CrTable.LogOnInfo
            CrTable.ApplyLogOnInfo(crtableLogoninfo)
        Next
    End Sub

    ''' <summary>
    ''' The order matters: the report must be closed and reloaded before its selection formula and
    ''' parameters are set, and parameters are set before the report is assigned to CR and logged
    ''' on.
    ''' </summary>
    Private Sub Report_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shrinks a form too tall for the MDI client area. For example, with a parent 800 high,
        ' ribbon 150 and status strip 20, the limit is 800-150-20-30 = 600, so a 700-high form
        ' becomes (parent width - 10) by 600.
        If Me.Size.Height > (MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30) Then
            Me.Size = New Size(MDI_Parent.Width - 10, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each style number 0 to 9 maps to one back colour. Any other value leaves BackColor as
        ' designed, while StyleManager still gets the raw setting.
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

        ' GET_PARAMETER calls GET_System again, so the System table is read twice per load.
        GET_System()

        Select Case ReportType
            Case "Jurnal Umum"
                ' cryRpt is shared between openings of this form, so the report loaded before is
                ' closed before the new file is loaded.
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptJurnal.rpt")
                ' The dates are joined as text in the current culture's default date format
                ' between # marks, giving an inclusive range; for example, 1 to 31 January keeps
                ' journal heads dated on both end days.
                cryRpt.RecordSelectionFormula = "{Jurnal_Head.Tanggal} IN #" & Jurnal_Umum.dtDari.Value.Date & "# TO #" & Jurnal_Umum.dtSampai.Value.Date & "#"

                ' Parameters are filled only after the formula is set and before the report source
                ' is assigned.
                GET_PARAMETER()
                CR.ReportSource = cryRpt

                DBLogon()
            Case "Buku Besar"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rpt_BukuBesar.rpt")
                ' Single quotes in the account code are doubled before being placed inside the
                ' quoted literal, so a code typed as 1'01 becomes '1''01' in the formula.
                cryRpt.RecordSelectionFormula = "{Jurnal_Detail.Tanggal} IN #" & Buku_Besar.dtDari.Value.Date & "# TO #" & Buku_Besar.dtSampai.Value.Date & "# AND {Jurnal_Detail.KodeAkun}='" & Replace(Buku_Besar.txtNokun.Text, "'", "''") & "'"

                GET_PARAMETER()
                CR.ReportSource = cryRpt

                DBLogon()
            Case "Neraca Saldo"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Neraca_Saldo.rpt")

                GET_PARAMETER()
                CR.ReportSource = cryRpt

                DBLogon()
            Case "Neraca Horizontal"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Neraca.rpt")
                GET_PARAMETER()
                CR.ReportSource = cryRpt

                ' Both balance sheet cases log on through DBNLogon and DBLogon_Subreport0 inside a
                ' Try. Any exception there only shows a message, and the report stays assigned to
                ' CR.
                Try
                    DBNLogon()
                    DBLogon_Subreport0()
                Catch ex As Exception
                    MsgBox("Plesase Input User ID = " & My.Settings.UserID & " and Password =" & My.Settings.Password & "", MsgBoxStyle.Exclamation)
                End Try
            Case "Neraca Vertical"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Neraca_Vertical.rpt")
                GET_PARAMETER()
                CR.ReportSource = cryRpt

                Try
                    DBNLogon()
                    DBLogon_Subreport0()
                Catch ex As Exception
                    MsgBox("Plesase Input User ID = " & My.Settings.UserID & " and Password =" & My.Settings.Password & "", MsgBoxStyle.Exclamation)
                End Try
            Case "Rugi Laba"
                cryRpt.Close()
                ' The profit and loss reports set no record selection formula; their period
                ' reaches the report only through the Dari and Sampai parameters.
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Neraca_RL.rpt")
                GET_PARAMETER()
                CR.ReportSource = cryRpt

                DBLogon()
            Case "Chart Rugi Laba"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Neraca_RL_Graph.rpt")
                GET_PARAMETER()
                CR.ReportSource = cryRpt

                DBLogon()
        End Select
    End Sub

End Class
