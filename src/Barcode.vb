' Loads a Crystal Reports barcode layout into the viewer CR and fills it with company details. On
' load the form sizes and colours itself to fit MDI_Parent, then reads the company name, address
' and phone from the System table. It picks a report file from the Barang form's settings and
' filters it either to the single item code in a or to every item whose status is true. After
' logging on and refreshing, it passes the company name as the Naper parameter, so GET_System must
' run before GET_PARAMETER.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Public Class Barcode
    ''' <summary>
    ''' Load reads both fields, so they must be set before the form is shown; a BarcodeStatus of
    ''' "All" ignores a and selects every active item.
    ''' </summary>
    Public a, BarcodeStatus As String

    Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
            ' With several rows the last row's values win; an empty table leaves the previous
            ' values unchanged.
            Do While Reader.Read = True
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            Loop
        Catch ex As Exception
            ' On any query error all three fields fall back to "-".
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub

    Sub GET_PARAMETER()
        'Get Parameter Field
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    Private Sub Barcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The height is capped at the parent's height minus the ribbon and status strip and a
        ' 30-pixel margin; the width is kept.
        If Me.Size.Height > (MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height) - 30 Then
            Me.Size = New Size(Me.Width, (MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height) - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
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
        Call GET_System()
        cryRpt.Close()
        If BarcodeStatus <> "All" Then
            ' A Lenght of "10" always uses Barcode10.rpt; otherwise the combo text names the file,
            ' e.g. "20" gives Barcode20.rpt.
            If Barang.Lenght = "10" Then
                cryRpt.Load(Application.StartupPath & "\Report\Barcode10.rpt")
            Else
                cryRpt.Load(Application.StartupPath & "\Report\Barcode" & Barang.cboBarcode.Text & ".rpt")
            End If
            cryRpt.RecordSelectionFormula = "{Barang.Kode}='" & a & "'"
        Else
            cryRpt.Load(Application.StartupPath & "\Report\Barcode" & Barang.cboBarcode.Text & ".rpt")
            cryRpt.RecordSelectionFormula = "{Barang.Status}=True"
        End If
        CR.ReportSource = cryRpt
        Call DBLogon()
        cryRpt.Refresh()
        ' Any error while setting Naper is swallowed, so the report still shows, without the
        ' company name.
        Try
            GET_PARAMETER()
        Catch ex As Exception

        End Try
    End Sub
End Class
