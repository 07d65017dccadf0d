' Builds and shows Crystal Reports documents on one report form, picking a report file, a record
' selection formula and parameter values from the shared string `Public_Var.ReportType`. A preview
' click first runs GET_System to load the header values `Naper`, `Alamat` and `Telpon`. For some
' types it then refreshes staging tables (the Jual/Piutang or Beli/Hutang helpers) or sums card
' payments into `Card`. It then closes and reloads the shared `Public_Var.cryRpt` document, sets
' its filter, fills its parameters through GET_PARAMETER or its variants, binds it to the viewer
' and logs it on. Dates come from this form's pickers or from other open forms' pickers, depending
' on the report type. The order matters: header values and `Card` must be filled before the
' parameter routines copy them into the report.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar

''' <summary>
''' Report form whose methods share state through `Public_Var`: the report document, the parameter
''' objects, the connection and the reader are all held there. So each routine overwrites what the
''' previous one left in those shared members.
''' </summary>
Public Class Reports
    Public Kode_Customer As String
    Public Total As Double
    Public Discount As Double
    Public Grandtotal As Double
    Public Bayar As Double
    ''' <summary>
    ''' Total card amount, set by SUM_Card_Kasir or SUM_Card_User just before a per-user or
    ''' per-cashier report is built, then copied into the report's "Card" parameter by
    ''' GET_PARAMETER.
    ''' </summary>
    Public Card As Double
    Public Piutang As Double
    Public Cash As Double

    ''' <summary>
    ''' Fills the date-range, per-type and header parameters of the report currently loaded in
    ''' `Public_Var.cryRpt`. It must run after the report file is loaded, and after GET_System and
    ''' any SUM_Card_* call, because it reads `Naper`, `Alamat`, `Telpon` and `Card` as they stand.
    ''' Parameters are looked up by name, so every report loaded before this call must define
    ''' "Dari", "Sampai", "Naper", "Alamat" and "Telpon".
    ''' </summary>
    Public Sub GET_PARAMETER()
        ' Re-read the parameter definitions each time, because btnPreview loads a different report
        ' file before every call.
        Public_Var.crParameterFieldDefinitions = Public_Var.cryRpt.DataDefinition.ParameterFields
        ' Each parameter is set the same way: take its current values, add one new discrete value,
        ' then apply the collection back to the field.
        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Dari")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        ' Default start date is this form's own picker. The Select below overrides it only for
        ' report types launched from another form, so types such as "Periodic Sales", "Customers"
        ' or "Suppliers" keep this form's date.
        Public_Var.crParameterDiscreteValue.Value = dtDari.Value.Date
        Select Case Public_Var.ReportType
            Case "Periodic Sales Per User", "Periodic Sales Per User Sumaries", "Periodic Sales Per User Header"
                Public_Var.crParameterDiscreteValue.Value = Sales_User.dtDari.Value.Date
            Case "Periodic Sales Per Kasir", "Periodic Sales Per Kasir Header", "Periodic Sales Per Kasir Detail"
                ' Cashier reports always cover the current day only, which matches their selection
                ' formulas in btnPreview that use today for both bounds.
                Public_Var.crParameterDiscreteValue.Value = Date.Today.Date
            Case "Periodic Sales Per Item"
                Public_Var.crParameterDiscreteValue.Value = Sales_Itemized.dtDari.Value.Date
            Case "Periodic Sales Per Jenis"
                Public_Var.crParameterDiscreteValue.Value = Sales_Jenis.dtDari.Value.Date
            Case "Top Sales"
                Public_Var.crParameterDiscreteValue.Value = Sales_Top.dtDari.Value.Date
            Case "Periodic Purchase Per Supplier"
                Public_Var.crParameterDiscreteValue.Value = Purchase_Supplier.dtDari.Value.Date
            Case "Periodic Purchase Per Item"
                Public_Var.crParameterDiscreteValue.Value = Purchase_Itemized.dtDari.Value.Date
            Case "Periodic Sales Per Customer"
                Public_Var.crParameterDiscreteValue.Value = Sales_Customer.dtDari.Value.Date
            Case "Sales Return Per Item"
                Public_Var.crParameterDiscreteValue.Value = Sales_Return_Itemized.dtDari.Value.Date
            Case "Purchase Return Per Item"
                Public_Var.crParameterDiscreteValue.Value = Purchase_Return_Itemized.dtDari.Value.Date
            Case "Stock Atur Per Item"
                Public_Var.crParameterDiscreteValue.Value = Stock_Atur_Itemized.dtDari.Value.Date
        End Select
        ' The discrete value must be added before ApplyCurrentValues, or the field would be
        ' applied with no start date.
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        ' "Sampai" follows the same rule as "Dari": this form's end picker by default, overridden
        ' per report type by the matching form's picker or today.
        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Sampai")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = dtSampai.Value.Date
        Select Case Public_Var.ReportType
            Case "Periodic Sales Per User", "Periodic Sales Per User Sumaries", "Periodic Sales Per User Header"
                Public_Var.crParameterDiscreteValue.Value = Sales_User.dtSampai.Value.Date
            Case "Periodic Sales Per Kasir", "Periodic Sales Per Kasir Header", "Periodic Sales Per Kasir Detail"
                Public_Var.crParameterDiscreteValue.Value = Date.Today.Date
            Case "Periodic Sales Per Item"
                Public_Var.crParameterDiscreteValue.Value = Sales_Itemized.dtSampai.Value.Date
            Case "Periodic Sales Per Jenis"
                Public_Var.crParameterDiscreteValue.Value = Sales_Jenis.dtSampai.Value.Date
            Case "Top Sales"
                Public_Var.crParameterDiscreteValue.Value = Sales_Top.dtSampai.Value.Date
            Case "Periodic Purchase Per Supplier"
                Public_Var.crParameterDiscreteValue.Value = Purchase_Supplier.dtSampai.Value.Date
            Case "Periodic Purchase Per Item"
                Public_Var.crParameterDiscreteValue.Value = Purchase_Itemized.dtSampai.Value.Date
            Case "Periodic Sales Per Customer"
                Public_Var.crParameterDiscreteValue.Value = Sales_Customer.dtSampai.Value.Date
            Case "Sales Return Per Item"
                Public_Var.crParameterDiscreteValue.Value = Sales_Return_Itemized.dtSampai.Value.Date
            Case "Purchase Return Per Item"
                Public_Var.crParameterDiscreteValue.Value = Purchase_Return_Itemized.dtSampai.Value.Date
            Case "Stock Atur Per Item"
                Public_Var.crParameterDiscreteValue.Value = Stock_Atur_Itemized.dtSampai.Value.Date
        End Select
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        ' Only the listed report types get extra parameters. Their report files must define the
        ' named fields, while all other types skip this block entirely.
        Select Case Public_Var.ReportType
            Case "Periodic Sales Per User Sumaries"
                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("UserName")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                ' The user reports label the output with the user name typed on the Sales_User
                ' form, while the filter in btnPreview uses that form's user code.
                Public_Var.crParameterDiscreteValue.Value = Sales_User.txtNamaUser.Text
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Card")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                ' `Card` holds whatever SUM_Card_User stored just before this call. When the sum
                ' found no rows, that value is 0.
                Public_Var.crParameterDiscreteValue.Value = Card
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
            Case "Periodic Sales Per User Header"
                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("UserName")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                Public_Var.crParameterDiscreteValue.Value = Sales_User.txtNamaUser.Text
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Card")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                Public_Var.crParameterDiscreteValue.Value = Card
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
            Case "Periodic Sales Per User"
                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("UserName")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                Public_Var.crParameterDiscreteValue.Value = Sales_User.txtNamaUser.Text
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Card")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                Public_Var.crParameterDiscreteValue.Value = Card
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
            Case "Periodic Sales Per Kasir"
                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("UserName")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                ' Cashier variants take the user name from the shared `Username` value rather than
                ' from a form field, because they always report on the current day's logged-in
                ' user.
                Public_Var.crParameterDiscreteValue.Value = Username
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Card")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                Public_Var.crParameterDiscreteValue.Value = Card
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
            Case "Periodic Sales Per Kasir Header"
                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("UserName")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                Public_Var.crParameterDiscreteValue.Value = Username
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Card")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                Public_Var.crParameterDiscreteValue.Value = Card
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
            Case "Periodic Sales Per Kasir Detail"
                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("UserName")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                Public_Var.crParameterDiscreteValue.Value = Username
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Card")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                Public_Var.crParameterDiscreteValue.Value = Card
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
            Case "Periodic Sales Per Item"
                Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Tipe")
                Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
                Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
                ' The per-item sales report always receives this fixed "Tipe" text. No form input
                ' changes it.
                Public_Var.crParameterDiscreteValue.Value = "POS dan Faktur"
                Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
                Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
        End Select

        ' Header text applied to every report type that uses this routine, taken from the values
        ' GET_System read from the System table, or "-" if that read failed.
        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Naper")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = Naper
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Alamat")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = Alamat
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Telpon")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = Telpon
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
    End Sub
    ''' <summary>
    ''' Same header parameters as the tail of GET_PARAMETER, for reports that define no
    ''' "Dari"/"Sampai" fields, such as the stock lists and the member list. GET_System must have
    ''' run first.
    ''' </summary>
    Public Sub GET_PARAMETER_WITHOUT_DATE()
        Public_Var.crParameterFieldDefinitions = Public_Var.cryRpt.DataDefinition.ParameterFields
        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Naper")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = Naper
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Alamat")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = Alamat
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Telpon")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = Telpon
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
    End Sub
    ''' <summary>
    ''' Adds the consignor code and name parameters for the consignment stock report. It is called
    ''' after GET_PARAMETER_WITHOUT_DATE, once the same report is loaded.
    ''' </summary>
    Public Sub GET_Consignor()
        Public_Var.crParameterFieldDefinitions = Public_Var.cryRpt.DataDefinition.ParameterFields
        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Consignor_Code")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        ' The code and name come straight from the detail text boxes. The name is whatever CEK_CS
        ' or the finder form last put into `txtNama`.
        Public_Var.crParameterDiscreteValue.Value = txtKode.Text
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Consignor_Name")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = txtNama.Text
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
    End Sub
    ''' <summary>
    ''' Reads the company header values from the System table into the shared `Naper`, `Alamat` and
    ''' `Telpon` used by both parameter routines. btnPreview calls it first on every click.
    ''' </summary>
    Public Sub GET_System()
        Public_Var.cmdSystem = New SqlCommand
        With Public_Var.cmdSystem
            .Connection = Public_Var.SQL_Conn.Open
            ' The fourth column, Promo, is selected but not copied anywhere in this routine.
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Public_Var.Reader = cmdSystem.ExecuteReader()
        Try
            ' Every row is read and each overwrites the previous values, so with several rows the
            ' last one returned wins. With no rows, the three values stay as they were before the
            ' call.
            Do While Public_Var.Reader.Read()
                Public_Var.Naper = Public_Var.Reader.GetValue(0)
                Public_Var.Alamat = Public_Var.Reader.GetValue(1)
                Public_Var.Telpon = Public_Var.Reader.GetValue(2)
            Loop
        Catch ex As Exception
            ' On any read or conversion error, for example a NULL column that cannot be stored,
            ' all three values fall back to "-". The report then still shows a header.
            Public_Var.Naper = "-"
            Public_Var.Alamat = "-"
            Public_Var.Telpon = "-"
            Public_Var.SQL_Conn.Close()
        End Try
        ' Runs after both the normal and the error path, so the connection ends closed either way.
        Public_Var.SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Builds Crystal connection info from the stored user ID and password, then walks the loaded
    ''' report's tables to apply logon info. The viewer path in btnPreview uses Fungsi.DBLogon
    ''' instead.
    ''' </summary>
    Public Sub Login_DB()
        With Public_Var.crConnectionInfo
            .UserID = My.Settings.UserID
            .Password = My.Settings.Password
            ' CRQE is the Crystal query engine connection type, set alongside the credentials from
            ' My.Settings.
            .Type = ConnectionInfoType.CRQE
        End With
        Public_Var.CrTables = Public_Var.cryRpt.Database.Tables
        ' The loop variable is the shared `Public_Var.CrTable`, so after the loop it still refers
        ' to the last table of the report.
        For Each Public_Var.CrTable In Public_Var.CrTables
            With New Public_Var
                .crtableLogoninfo.ConnectionInfo = Public_Var.crConnectionInfo
                .crtableLogoninfo = .CrTable.LogOnInfo
                .CrTable.ApplyLogOnInfo(.crtableLogoninfo)
            End With
        Next
    End Sub
    ''' <summary>
    ''' Looks up the name for the code typed in `txtKode` and shows it in `txtNama`. The table
    ''' depends on the report type: Customer for "Customers_Detail", Supplier for "Supplier_Detail".
    ''' </summary>
    Public Sub CEK_CS()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = Public_Var.SQL_Conn.Open
            Select Case Public_Var.ReportType
                Case "Customers_Detail"
                    .CommandText = "Select (Nama) From Customer Where Kode=@Kode"
                Case "Supplier_Detail"
                    .CommandText = "Select (Nama) From Supplier Where Kode=@Kode"
            End Select
            ' The code is passed as a SQL parameter, so quotes in the typed text are sent as data
            ' and not as SQL.
            .Parameters.AddWithValue("@Kode", txtKode.Text)
            Try
                Public_Var.Reader = cmd.ExecuteReader
                ' Only the first matching row is used. An unknown code blanks the name box, which
                ' GET_Consignor and the report header then pass on as empty.
                If Public_Var.Reader.Read Then
                    txtNama.Text = Public_Var.Reader.GetValue(0)
                Else
                    ' Any exception is swallowed, which leaves `txtNama` holding its previous
                    ' text; the connection is still closed right after.
                    txtNama.Text = ""
                End If
            Catch ex As Exception

            End Try
            Public_Var.SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Empties the JualHead_AfterPeriod staging table before Copy_JualAfterPeriod refills it, so
    ''' rows from an earlier preview do not pile up.
    ''' </summary>
    Sub DEL_JualAfterPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualHead_AfterPeriod "
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                ' Errors are shown to the user and the connection is closed. CUST_PERIODIC still
                ' goes on with its next step.
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Empties JualHead_InPeriod. It opens and closes its own connection, like every staging helper
    ''' here.
    ''' </summary>
    Sub DEL_JualInPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualHead_InPeriod "
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Empties Piutang_AfterPeriod ahead of Copy_PiutangAfterPeriod.
    ''' </summary>
    Sub DEL_PiutangAfterPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Piutang_AfterPeriod "
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Empties Piutang_InPeriod ahead of Copy_PiutangInPeriod.
    ''' </summary>
    Sub DEL_PiutangInPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Piutang_InPeriod "
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Copies sales headers dated strictly after this form's end date into JualHead_AfterPeriod,
    ''' giving the customer reports the transactions that fall past the chosen range.
    ''' </summary>
    Sub Copy_JualAfterPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Insert and select list the same eight columns in the same order. Adding a column to
            ' one side needs the same change on the other.
            .CommandText = "Insert Into JualHead_AfterPeriod(NoFaktur,TglFaktur,Customer,Total,Bayar,Discount,Sisa,Jurnal_ID)" & _
            "SELECT NoFaktur,TglFaktur,Customer,Total,Bayar,Discount,Sisa,Jurnal_ID FROM JualHead WHERE TglFaktur > @Sampai"
            ' The picker's date is sent as a date, without the time.
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies sales headers dated within this form's range, both ends included, into
    ''' JualHead_InPeriod.
    ''' </summary>
    Sub Copy_JualInPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' BETWEEN is inclusive, so with a range of day 1 to day 10, a header dated day 10
            ' lands here. One dated day 11 lands only in the AfterPeriod table, and no header
            ' matches both filters.
            .CommandText = "Insert Into JualHead_InPeriod(NoFaktur,TglFaktur,Customer,Total,Bayar,Discount,Sisa,Jurnal_ID)" & _
            "SELECT NoFaktur,TglFaktur,Customer,Total,Bayar,Discount,Sisa,Jurnal_ID FROM JualHead WHERE TglFaktur BETWEEN @Dari AND @Sampai"
            ' Both bounds are sent as date values at midnight, so the comparison is against the
            ' start of each chosen day.
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies receivable rows (Piutang) dated after the end date into Piutang_AfterPeriod, using
    ''' the same split rule as the sales headers.
    ''' </summary>
    Sub Copy_PiutangAfterPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Six columns copied one-to-one, so both column lists must stay aligned.
            .CommandText = "Insert Into Piutang_AfterPeriod(NoFaktur,TglFaktur,Customer,Bayar,Keterangan,Jurnal_ID)" & _
            "SELECT NoFaktur,TglFaktur,Customer,Bayar,Keterangan,Jurnal_ID FROM Piutang WHERE TglFaktur> @Sampai"
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Copies receivable rows dated within the inclusive range into Piutang_InPeriod.
    ''' </summary>
    Sub Copy_PiutangInPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Piutang_InPeriod(NoFaktur,TglFaktur,Customer,Bayar,Keterangan,Jurnal_ID)" & _
            "SELECT NoFaktur,TglFaktur,Customer,Bayar,Keterangan,Jurnal_ID FROM Piutang WHERE TglFaktur BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the four customer staging tables from the current date pickers. btnPreview calls it
    ''' before loading "Customers" or "Customers_Detail", which read those tables.
    ''' </summary>
    Sub CUST_PERIODIC()
        ' All four deletes come before any copy, so each table ends up holding only this run's
        ' rows.
        DEL_JualAfterPeriod()
        DEL_JualInPeriod()
        DEL_PiutangAfterPeriod()
        DEL_PiutangInPeriod()

        ' Each copy runs on its own connection with no shared transaction. A failed step shows its
        ' message and the rest still run.
        Copy_JualAfterPeriod()
        Copy_JualInPeriod()
        Copy_PiutangAfterPeriod()
        Copy_PiutangInPeriod()
    End Sub
    ''' <summary>
    ''' Empties BeliHead_AfterPeriod before Copy_BeliAfterPeriod refills it.
    ''' </summary>
    Sub DEL_BeliAfterPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM BeliHead_AfterPeriod "
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Empties BeliHead_InPeriod before Copy_BeliInPeriod refills it.
    ''' </summary>
    Sub DEL_BeliInPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM BeliHead_InPeriod "
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Empties Hutang_AfterPeriod before Copy_HutangAfterPeriod refills it.
    ''' </summary>
    Sub DEL_HutangAfterPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Hutang_AfterPeriod "
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Empties Hutang_InPeriod before Copy_HutangInPeriod refills it.
    ''' </summary>
    Sub DEL_HutangInPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Hutang_InPeriod "
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Copies purchase headers dated strictly after the end date into BeliHead_AfterPeriod for the
    ''' supplier reports.
    ''' </summary>
    Sub Copy_BeliAfterPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Ten columns, including PPN and Disc_Akhir, which the sales-side copy does not carry;
            ' both lists must stay in the same order.
            .CommandText = "Insert Into BeliHead_AfterPeriod(NoFaktur,TglFaktur,Supplier,Total,Bayar,Discount,Sisa,Jurnal_ID,PPN,Disc_Akhir)" & _
            "SELECT NoFaktur,TglFaktur,Supplier,Total,Bayar,Discount,Sisa,Jurnal_ID,PPN,Disc_Akhir FROM BeliHead WHERE TglFaktur> @Sampai"
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies purchase headers dated within the inclusive range into BeliHead_InPeriod.
    ''' </summary>
    Sub Copy_BeliInPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into BeliHead_InPeriod(NoFaktur,TglFaktur,Supplier,Total,Bayar,Discount,Sisa,Jurnal_ID,PPN,Disc_Akhir)" & _
            "SELECT NoFaktur,TglFaktur,Supplier,Total,Bayar,Discount,Sisa,Jurnal_ID,PPN,Disc_Akhir FROM BeliHead  WHERE TglFaktur BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies payable rows (Hutang) dated after the end date into Hutang_AfterPeriod, keeping
    ''' Beli_ID with each row.
    ''' </summary>
    Sub Copy_HutangAfterPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Seven columns copied one-to-one from Hutang.
            .CommandText = "Insert Into Hutang_AfterPeriod(NoFaktur,TglFaktur,Supplier,Bayar,Keterangan,Jurnal_ID,Beli_ID)" & _
            "SELECT NoFaktur,TglFaktur,Supplier,Bayar,Keterangan,Jurnal_ID,Beli_ID FROM Hutang WHERE TglFaktur> @Sampai"
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies payable rows dated within the inclusive range into Hutang_InPeriod.
    ''' </summary>
    Sub Copy_HutangInPeriod()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Hutang_InPeriod(NoFaktur,TglFaktur,Supplier,Bayar,Keterangan,Jurnal_ID,Beli_ID)" & _
            "SELECT NoFaktur,TglFaktur,Supplier,Bayar,Keterangan,Jurnal_ID,Beli_ID FROM Hutang WHERE TglFaktur BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Supplier counterpart of CUST_PERIODIC: it clears, then refills, the four Beli/Hutang staging
    ''' tables before "Suppliers" or "Supplier_Detail" is loaded.
    ''' </summary>
    Sub SUPL_PERIODIC()
        DEL_BeliAfterPeriod()
        DEL_BeliInPeriod()
        DEL_HutangAfterPeriod()
        DEL_HutangInPeriod()

        Copy_BeliAfterPeriod()
        Copy_BeliInPeriod()
        Copy_HutangAfterPeriod()
        Copy_HutangInPeriod()
    End Sub
    ''' <summary>
    ''' Sums today's card amounts for the logged-in user into `Card`, ready for GET_PARAMETER to
    ''' pass to the cashier reports.
    ''' </summary>
    Sub SUM_Card_Kasir()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' SUM without GROUP BY always returns exactly one row. When nothing matches, that row
            ' holds NULL instead of zero.
            .CommandText = "SELECT SUM(Nominal) FROM CardDetail WHERE Tanggal =@Tanggal AND User_ID=@User_ID"
            ' The date is sent as text from CStr, so its format follows the current culture's
            ' short date. The server must be able to match that text against Tanggal.
            .Parameters.AddWithValue("@Tanggal", CStr(Date.Today.Date))
            .Parameters.AddWithValue("@User_ID", Public_Var.User_ID)
            Try
                Public_Var.Reader = cmd.ExecuteReader
                ' A NULL sum cannot be stored in the Double `Card`. That throws and the Catch
                ' below sets 0, so a user with no card payments today gets 0.
                If Public_Var.Reader.Read Then
                    Me.Card = Public_Var.Reader.GetValue(0)
                Else
                    Me.Card = 0
                End If
            Catch ex As Exception
                ' Any failure, including the NULL sum case, results in a zero card total instead
                ' of an error.
                Me.Card = 0
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Sums card amounts for the user and date range chosen on the Sales_User form into `Card`, for
    ''' the three per-user report types.
    ''' </summary>
    Sub SUM_Card_User()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' Inclusive range on Tanggal. Both bounds are sent as culture-formatted date text,
            ' like in SUM_Card_Kasir.
            .CommandText = "SELECT SUM(Nominal) FROM CardDetail WHERE Tanggal Between @Dari AND @Sampai AND User_ID=@User_ID"
            .Parameters.AddWithValue("@Dari", CStr(Sales_User.dtDari.Value.Date))
            .Parameters.AddWithValue("@Sampai", CStr(Sales_User.dtSampai.Value.Date))
            ' Filters by the user code typed on Sales_User, the same code the per-user selection
            ' formulas use.
            .Parameters.AddWithValue("@User_ID", Sales_User.txtKodeUser.Text)
            Try
                Public_Var.Reader = cmd.ExecuteReader
                If Public_Var.Reader.Read Then
                    Me.Card = Public_Var.Reader.GetValue(0)
                Else
                    Me.Card = 0
                End If
            Catch ex As Exception
                Me.Card = 0
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Builds and shows the report named by `Public_Var.ReportType`. Each case closes the shared
    ''' document, loads the matching .rpt file from the Report folder under the startup path, and
    ''' sets a record selection formula. It then fills parameters, binds the viewer and calls
    ''' Fungsi.DBLogon. An unmatched type changes nothing except the cursor and the detail group's
    ''' visibility.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        ' Wait cursor for the whole build; it is reset to the default at the end of this handler.
        Me.Cursor = Cursors.WaitCursor
        ' Header values are read before the Select, so every branch's parameter routine sees fresh
        ' values.
        GET_System()
        Select Case Public_Var.ReportType
            ' Whole-range sales detail, filtered on Jual_Detail.TglFak between this form's two
            ' dates.
            Case "Periodic Sales"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales.rpt")
                ' Crystal date literals sit between # marks. The dates are inserted through their
                ' default string conversion, so their text follows the current culture and Crystal
                ' must parse it. For a range of day 1 to day 10, both days are included.
                Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Same filter as "Periodic Sales" but with the summaries layout.
            Case "Sumaries Sales"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Sumaries.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Header-level sales, so the filter uses JualHead.TglFaktur instead of the detail
            ' table's date.
            Case "Periodic Sales Head"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Head.rpt")
                ' IN ... TO includes both ends, like the SQL BETWEEN used for the staging tables.
                Public_Var.cryRpt.RecordSelectionFormula = "{JualHead.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Sales for one customer, with dates and customer code taken from the Sales_Customer
            ' form, not from this one.
            Case "Periodic Sales Per Customer"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Customer.rpt")
                ' With MultiLocation on, every location is included. With it off, a Lokasi filter
                ' on My.Settings.Location is added, so a single-location setup only sees its own
                ' rows.
                If My.Settings.MultiLocation = True Then
                    Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Sales_Customer.dtDari.Value.Date & _
                                                           "# TO #" & Sales_Customer.dtSampai.Value.Date & "# And {JualHead.Customer}='" & Sales_Customer.txtKodeCustomer.Text & "'"
                Else
                    ' The customer code is placed between single quotes in the formula, so the
                    ' code text must not itself contain a quote.
                    Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Sales_Customer.dtDari.Value.Date & _
                                                           "# TO #" & Sales_Customer.dtSampai.Value.Date & "# AND {Jual_Detail.Lokasi}='" & My.Settings.Location & "' And {JualHead.Customer}='" & Sales_Customer.txtKodeCustomer.Text & "'"
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Itemized sales over this form's dates, using the same location rule as the other
            ' per-location reports.
            Case "Periodic Sales Itemized"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Itemized.rpt")
                If My.Settings.MultiLocation = True Then
                    Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
                Else
                    Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {Jual_Detail.Lokasi}='" & My.Settings.Location & "'"
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Card total is summed first, because GET_PARAMETER copies `Card` into the report in
            ' this branch.
            Case "Periodic Sales Per User Sumaries"
                SUM_Card_User()
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                If My.Settings.Ukuran_Nota = "Medium" Then
                    ' The receipt-size setting picks the layout: "Medium" and "Medium Small" have
                    ' fixed files.
                    Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Kasir_Medium.rpt")
                Else
                    If My.Settings.Ukuran_Nota = "Medium Small" Then
                        Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Kasir_Medium_Small.rpt")
                    Else
                        ' Any other receipt size builds the file name from the Width setting. For
                        ' example, a Width of 80 loads rptSales_Kasir80.rpt, so a matching file
                        ' must exist.
                        Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Kasir" & My.Settings.Width & ".rpt")
                    End If
                End If
                ' Filters on the Sales_User form's date range and the user code typed there.
                Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Sales_User.dtDari.Value.Date & _
                                                         "# TO #" & Sales_User.dtSampai.Value.Date & "# And {Jual_Detail.UserID}='" & Sales_User.txtKodeUser.Text & "'"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Header layout for one user over a range; `Card` is again filled first for the
            ' parameter step.
            Case "Periodic Sales Per User Header"
                SUM_Card_User()
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_User_Header.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Sales_User.dtDari.Value.Date & _
                                                         "# TO #" & Sales_User.dtSampai.Value.Date & "# And {Jual_Detail.UserID}='" & Sales_User.txtKodeUser.Text & "'"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Detailed per-user report; same card sum, filter and parameter path as the two
            ' variants above.
            Case "Periodic Sales Per User"
                SUM_Card_User()
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_User.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Sales_User.dtDari.Value.Date & _
                                                         "# TO #" & Sales_User.dtSampai.Value.Date & "# And {Jual_Detail.UserID}='" & Sales_User.txtKodeUser.Text & "'"


                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Cashier variant of the per-user summary: today only and the logged-in user, with
            ' `Card` summed for today first.
            Case "Periodic Sales Per Kasir"
                ' Sums into `Card` with today's date and `Public_Var.User_ID`, matching the filter
                ' below.
                SUM_Card_Kasir()
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                If My.Settings.Ukuran_Nota = "Medium" Then
                    Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Kasir_Medium.rpt")
                Else
                    If My.Settings.Ukuran_Nota = "Medium Small" Then
                        Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Kasir_Medium_Small.rpt")
                    Else
                        Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Kasir" & My.Settings.Width & ".rpt")
                    End If
                End If
                ' Both bounds are today, so only the current day's sales for the current `User_ID`
                ' are shown.
                Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Date.Today.Date & _
                                                         "# TO #" & Date.Today.Date & "# And {Jual_Detail.UserID}='" & User_ID & "'"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Reuses the per-user header layout, but restricted to today and the current user.
            Case "Periodic Sales Per Kasir Header"
                SUM_Card_Kasir()
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_User_Header.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Date.Today.Date & _
                                                         "# TO #" & Date.Today.Date & "# And {Jual_Detail.UserID}='" & User_ID & "'"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Reuses the detailed per-user layout, restricted to today and the current user.
            Case "Periodic Sales Per Kasir Detail"
                SUM_Card_Kasir()
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_User.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Date.Today.Date & _
                                                         "# TO #" & Date.Today.Date & "# And {Jual_Detail.UserID}='" & User_ID & "'"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' One item's sales, with dates and item code taken from the Sales_Itemized form.
            ' GET_PARAMETER also sets "Tipe" for this type.
            Case "Periodic Sales Per Item"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Itemized.rpt")
                If My.Settings.MultiLocation = True Then
                    Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Sales_Itemized.dtDari.Value.Date & _
                                                        "# TO #" & Sales_Itemized.dtSampai.Value.Date & "# And {Jual_Detail.KodeBrg}='" & Sales_Itemized.txtKodeBarang.Text & "'"
                Else
                    ' Single-location variant: the Lokasi filter sits before the item code
                    ' condition, and the result is the same.
                    Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Sales_Itemized.dtDari.Value.Date & _
                                                        "# TO #" & Sales_Itemized.dtSampai.Value.Date & "# AND {Jual_Detail.Lokasi}='" & My.Settings.Location & "' And {Jual_Detail.KodeBrg}='" & Sales_Itemized.txtKodeBarang.Text & "'"
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Sales by product kind, with dates from the Sales_Jenis form.
            Case "Periodic Sales Per Jenis"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Jenis.rpt")
                If My.Settings.MultiLocation = True Then
                    ' Unless "all" is ticked, the filter adds the kind name typed on Sales_Jenis.
                    ' With it ticked, only the dates and the location rule apply.
                    If Not Sales_Jenis.chkAll.Checked = True Then
                        Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Sales_Jenis.dtDari.Value.Date & _
                                                            "# TO #" & Sales_Jenis.dtSampai.Value.Date & "# And {Jenis.NamaJenis}='" & Sales_Jenis.txtNamaJenis.Text & "'"
                    Else
                        ' All kinds with MultiLocation on: only the date range filters rows.
                        Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Sales_Jenis.dtDari.Value.Date & _
                                                            "# TO #" & Sales_Jenis.dtSampai.Value.Date & "# "
                    End If
                Else
                    If Not Sales_Jenis.chkAll.Checked = True Then
                        Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Sales_Jenis.dtDari.Value.Date & _
                                                            "# TO #" & Sales_Jenis.dtSampai.Value.Date & "# And {Jenis.NamaJenis}='" & Sales_Jenis.txtNamaJenis.Text & "' AND {Jual_Detail.Lokasi}='" & My.Settings.Location & "'"
                    Else
                        Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & Sales_Jenis.dtDari.Value.Date & _
                                                            "# TO #" & Sales_Jenis.dtSampai.Value.Date & "# AND {Jual_Detail.Lokasi}='" & My.Settings.Location & "'"
                    End If
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
                'Akhir Sales-------------------------------------------------------------------------------------------------------
            Case "Periodic Purchase"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptPurchase.rpt")
                ' Whole-range purchase detail, filtered on Beli_Detail.TglFak between this form's
                ' two dates.
                Public_Var.cryRpt.RecordSelectionFormula = "{Beli_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Header-level purchases, filtered on BeliHead.TglFaktur.
            Case "Periodic Purchase Head"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptPurchase_Head.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{BeliHead.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' One supplier's purchases, with dates and supplier code from the Purchase_Supplier
            ' form. There is no location filter on this type.
            Case "Periodic Purchase Per Supplier"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptPurchase_Supplier.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{BeliHead.TglFaktur} IN #" & Purchase_Supplier.dtDari.Value.Date & _
                                                       "# TO #" & Purchase_Supplier.dtSampai.Value.Date & "# And {BeliHead.Supplier}='" & Purchase_Supplier.txtKodeSupplier.Text & "'"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' One item's purchases, with dates and item code from the Purchase_Itemized form, plus
            ' the usual location rule.
            Case "Periodic Purchase Per Item"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptPurchase_Itemized.rpt")
                If My.Settings.MultiLocation = True Then
                    Public_Var.cryRpt.RecordSelectionFormula = "{Beli_Detail.TglFak} IN #" & Purchase_Itemized.dtDari.Value.Date & _
                                            "# TO #" & Purchase_Itemized.dtSampai.Value.Date & "# And {Beli_Detail.KodeBrg}='" & Purchase_Itemized.txtKodeBarang.Text & "'"
                Else
                    Public_Var.cryRpt.RecordSelectionFormula = "{Beli_Detail.TglFak} IN #" & Purchase_Itemized.dtDari.Value.Date & _
                                            "# TO #" & Purchase_Itemized.dtSampai.Value.Date & "# And {Beli_Detail.KodeBrg}='" & Purchase_Itemized.txtKodeBarang.Text & "' AND {Beli_Detail.Lokasi}='" & My.Settings.Location & "'"
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Top sellers: the layout follows the ranking option checked on Sales_Top. No
            ' selection formula is set, so its dates reach the report only through GET_PARAMETER.
            Case "Top Sales"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                If Sales_Top.rdoQty.Checked = True Then
                    ' Quantity, price and profit rankings each have their own report file. The
                    ' options are tested in that order and the first checked one is used.
                    Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Top_Qty.rpt")
                ElseIf Sales_Top.rdoHarga.Checked = True Then
                    Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Top_Harga.rpt")
                ElseIf Sales_Top.rdoLaba.Checked = True Then
                    Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Top_Laba.rpt")
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Receivables over this form's range, filtered on the Piutang_Query view's TglFaktur.
            Case "Periodic Piutang"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptPiutang.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{Piutang_Query.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Overdue receivables use only the start picker, as a cutoff date rather than a range.
            Case "Piutang Jatuh Tempo"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptPiutang_JT.rpt")
                ' Selects unpaid sales whose due date is on or before the picked day. With that
                ' day as the cutoff, an invoice due exactly then is included.
                Public_Var.cryRpt.RecordSelectionFormula = "{JualHead.JTempo} <= #" & dtDari.Value.Date & "# AND {JualHead.Lunas}=False"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Payables over this form's range, filtered on the Hutang_Query view's TglFaktur.
            Case "Periodic Hutang"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptHutang.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{Hutang_Query.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Overdue payables: unpaid purchases due on or before the start picker's date,
            ' mirroring the receivables case.
            Case "Hutang Jatuh Tempo"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptHutang_JT.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{BeliHead.JTempo} <= #" & dtDari.Value.Date & "# AND {BeliHead.Lunas}=False"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Sales returns over this form's range, with the location rule applied to
            ' ReturJual.Lokasi.
            Case "Sales Return"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSalesReturn.rpt")
                ' MultiLocation on: no Lokasi condition, so returns from every location are
                ' listed.
                If My.Settings.MultiLocation = True Then
                    Public_Var.cryRpt.RecordSelectionFormula = "{ReturJual.Tanggal} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
                Else
                    Public_Var.cryRpt.RecordSelectionFormula = "{ReturJual.Tanggal} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {ReturJual.Lokasi}='" & My.Settings.Location & "'"
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Loads the same return report as "Sales Return" but narrows it to one item code from
            ' the Sales_Return_Itemized form.
            Case "Sales Return Per Item"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSalesReturn.rpt")
                If My.Settings.MultiLocation = True Then
                    Public_Var.cryRpt.RecordSelectionFormula = "{ReturJual.Tanggal} IN #" & Sales_Return_Itemized.dtDari.Value.Date & _
                                                        "# TO #" & Sales_Return_Itemized.dtSampai.Value.Date & "# And {ReturJual.KodeBrg}='" & Sales_Return_Itemized.txtKodeBarang.Text & "'"
                Else
                    Public_Var.cryRpt.RecordSelectionFormula = "{ReturJual.Tanggal} IN #" & Sales_Return_Itemized.dtDari.Value.Date & _
                                                        "# TO #" & Sales_Return_Itemized.dtSampai.Value.Date & "# And {ReturJual.KodeBrg}='" & Sales_Return_Itemized.txtKodeBarang.Text & "' AND {ReturJual.Lokasi}='" & My.Settings.Location & "'"
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Purchase returns over this form's range, with the location rule on ReturBeli.Lokasi.
            Case "Purchase Return"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptPurchaseReturn.rpt")
                If My.Settings.MultiLocation = True Then
                    Public_Var.cryRpt.RecordSelectionFormula = "{ReturBeli.Tanggal} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
                Else
                    Public_Var.cryRpt.RecordSelectionFormula = "{ReturBeli.Tanggal} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {ReturBeli.Lokasi}='" & My.Settings.Location & "'"
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Same purchase return file, narrowed to one item code and date range from the
            ' Purchase_Return_Itemized form.
            Case "Purchase Return Per Item"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptPurchaseReturn.rpt")
                If My.Settings.MultiLocation = True Then
                    Public_Var.cryRpt.RecordSelectionFormula = "{ReturBeli.Tanggal} IN #" & Purchase_Return_Itemized.dtDari.Value.Date & _
                                                    "# TO #" & Purchase_Return_Itemized.dtSampai.Value.Date & "# AND {ReturBeli.KodeBrg}='" & Purchase_Return_Itemized.txtKodeBarang.Text & "'"
                Else
                    Public_Var.cryRpt.RecordSelectionFormula = "{ReturBeli.Tanggal} IN #" & Purchase_Return_Itemized.dtDari.Value.Date & _
                                                    "# TO #" & Purchase_Return_Itemized.dtSampai.Value.Date & "# AND {ReturBeli.KodeBrg}='" & Purchase_Return_Itemized.txtKodeBarang.Text & "' AND {ReturBeli.Lokasi}='" & My.Settings.Location & "'"
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Stock adjustments over this form's range, with the location rule on
            ' AturStock.Lokasi.
            Case "Atur Stock"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptAturStock.rpt")
                If My.Settings.MultiLocation = True Then
                    Public_Var.cryRpt.RecordSelectionFormula = "{AturStock.Tanggal} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
                Else
                    Public_Var.cryRpt.RecordSelectionFormula = "{AturStock.Tanggal} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {AturStock.Lokasi}='" & My.Settings.Location & "'"
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Same adjustment report, narrowed to one item and the dates from the
            ' Stock_Atur_Itemized form.
            Case "Stock Atur Per Item"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptAturStock.rpt")
                If My.Settings.MultiLocation = True Then
                    Public_Var.cryRpt.RecordSelectionFormula = "{AturStock.Tanggal} IN #" & Stock_Atur_Itemized.dtDari.Value.Date & _
                                                    "# TO #" & Stock_Atur_Itemized.dtSampai.Value.Date & "# AND {AturStock.KodeBrg}='" & Stock_Atur_Itemized.txtKodeBarang.Text & "'"
                Else
                    Public_Var.cryRpt.RecordSelectionFormula = "{AturStock.Tanggal} IN #" & Stock_Atur_Itemized.dtDari.Value.Date & _
                                                    "# TO #" & Stock_Atur_Itemized.dtSampai.Value.Date & "# AND {AturStock.KodeBrg}='" & Stock_Atur_Itemized.txtKodeBarang.Text & "' AND {AturStock.Lokasi}='" & My.Settings.Location & "'"
                End If

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()

                'End Stock
            Case "RL_By_HPP"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptLR_By_HPP.rpt")
                ' Profit and loss by cost of goods, filtered on the LR_By_HPP source's Tanggal
                ' over this form's range.
                Public_Var.cryRpt.RecordSelectionFormula = "{LR_By_HPP.Tanggal} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Operating cost list, filtered on By_Op.Tanggal over this form's range.
            Case "Biaya Operasional"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptBy_Op.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{By_Op.Tanggal} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Supplier summary: the staging tables are rebuilt from this form's dates before the
            ' report is loaded, because the report reads them.
            Case "Suppliers"
                ' Runs before cryRpt.Close/Load, so the staging data is in place before the report
                ' is bound and logged on.
                SUPL_PERIODIC()
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSupplier.rpt")
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Customer summary with no selection formula; its period figures come from the staging
            ' tables that CUST_PERIODIC has just rebuilt.
            Case "Customers"
                CUST_PERIODIC()
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptCustomer.rpt")
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Customer detail: staging tables are rebuilt, then the report is limited to the
            ' customer code typed in `txtKode`.
            Case "Customers_Detail"
                CUST_PERIODIC()
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptCustomer_Detail.rpt")
                ' Doubling each single quote keeps the typed code inside the quoted literal. For
                ' example, A'B becomes 'A''B'.
                Public_Var.cryRpt.RecordSelectionFormula = "{Customer.Kode}='" & txtKode.Text.Replace("'", "''") & "'"
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Supplier detail: the staging tables are rebuilt, then the report is limited to the
            ' typed supplier code.
            Case "Supplier_Detail"
                SUPL_PERIODIC()
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSupplier_Detail.rpt")
                ' Quote doubling as in the customer detail case.
                Public_Var.cryRpt.RecordSelectionFormula = "{Supplier.Kode}='" & txtKode.Text.Replace("'", "''") & "'"
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Stock list; it uses the parameter routine without dates because this report takes no
            ' range.
            Case "Stock"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock.rpt")
                ' Parameters are set before the optional filter below. Each is independent of the
                ' other, so the order between them does not matter.
                GET_PARAMETER_WITHOUT_DATE()
                With R_Stock
                    ' An empty kind box leaves the selection formula unset, so the report lists
                    ' all stock.
                    If Not R_Stock.cboJenis.Text = "" Then
                        ' SelectedValue is inserted without quotes, so Stock.Jenis is compared as
                        ' a number or other non-text value.
                        Public_Var.cryRpt.RecordSelectionFormula = "{Stock.Jenis}=" & R_Stock.cboJenis.SelectedValue & ""
                    End If
                End With

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Critical stock list: items whose stock has fallen to or below their minimum.
            Case "Stock Kritis"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Kritis.rpt")
                GET_PARAMETER_WITHOUT_DATE()
                ' Compares two fields of the same row. For example, stock 3 with minimum 5 is
                ' listed, and stock 5 with minimum 5 is listed too.
                Public_Var.cryRpt.RecordSelectionFormula = "{Stock_Kritis.Stock}<={Stock_Kritis.Stock_Minimum}"

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Physical stock sheet with header parameters only and no filter.
            Case "Stock Fisik"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rpt_StockFisik.rpt")
                GET_PARAMETER_WITHOUT_DATE()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Consignment sales for all consignors over this form's range.
            Case "Periodic Sales Consigment"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Consigment_All.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail_Consigment.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Consignment sales for one consignor over this form's range; the code comes from
            ' `txtKode`, which the F5 finder can fill.
            Case "Periodic Sales Consigment Per Consignor"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Consigment.rpt")
                ' Quote doubling on the consignor code, as in the detail cases.
                Public_Var.cryRpt.RecordSelectionFormula = "{Jual_Detail_Consigment.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {Jual_Detail_Consigment.Consignor}='" & txtKode.Text.Replace("'", "''") & "'"
                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Current consignment stock for one consignor. Items with zero stock are left out.
            Case "Stock Consigment"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Consigment.rpt")
                ' Stock rows must match the consignor code and have a nonzero quantity, so both
                ' positive and negative stock show.
                Public_Var.cryRpt.RecordSelectionFormula = "{Stock.Consignor}='" & txtKode.Text.Replace("'", "''") & "' AND {Stock.Stock}<>0"
                ' The dateless header parameters go first, then the consignor code and name from
                ' the detail boxes.
                GET_PARAMETER_WITHOUT_DATE()
                ' GET_Consignor reuses the definitions that the previous call read from this same
                ' report.
                GET_Consignor()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Member list, with header parameters only and no filter.
            Case "Daftar Anggota"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptAnggota.rpt")

                'Parameter  
                GET_PARAMETER_WITHOUT_DATE()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
            ' Member savings transactions over this form's range, filtered on
            ' Anggota_Simpanan.TglTrx.
            Case "Simpanan Anggota"
                ' Mengosongkan Variable  
                Public_Var.cryRpt.Close()

                'Refreh Rpt  
                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptAnggota_Simpanan.rpt")
                Public_Var.cryRpt.RecordSelectionFormula = "{Anggota_Simpanan.TglTrx} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"

                'Parameter  
                GET_PARAMETER()

                'Report View  
                CR.ReportSource = Public_Var.cryRpt

                'Connection DB  
                Fungsi.DBLogon()
        End Select

        ' The code/name group is shown only for the three types filtered by a typed code. This
        ' runs after the report is built, so the group appears from the first preview of such a
        ' type.
        If Public_Var.ReportType = "Customers_Detail" Or Public_Var.ReportType = "Supplier_Detail" Or Public_Var.ReportType = "Stock Consigment" Then
            grpDetail.Visible = True
        Else
            grpDetail.Visible = False
        End If
        ' Restores the cursor after any branch, including a type that matched no case.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sizes the form to the parent window, applies the colour and background for the saved style
    ''' and theme, and sets both date pickers to today.
    ''' </summary>
    Private Sub Report_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Width is the parent's width less 20. Height is the parent's height less the ribbon, the
        ' status strip and 40 more, so the form fits the parent's client area.
        Me.Size = New System.Drawing.Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)

        ' The DotNetBar style manager takes the saved style, and the chain below gives each listed
        ' style its own fixed back colour.
        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each style is tested separately. A style not listed keeps the form's designer back
        ' colour.
        If My.Settings.Style = eStyle.Office2007Blue Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = eStyle.Office2007Silver Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = eStyle.Office2007Black Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = eStyle.Office2007VistaGlass Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = eStyle.Office2010Silver Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = eStyle.Office2010Blue Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = eStyle.Office2010Black Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = eStyle.Windows7Blue Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = eStyle.VisualStudio2010Blue Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = eStyle.Office2013 Then
            Me.BackColor = Color.White
        End If
        '<-Backgorund
        If My.Settings.Theme = "Silver" Then
            ' Silver and most other themes stretch their image; only "Green Doted" tiles it. An
            ' unlisted theme leaves the background image unchanged.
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
            ' "None" removes the background image, so only the back colour shows.
            Me.BackgroundImage = Nothing
        End If
        ' Defaults both ends to today, so a preview without changes covers a single day.
        dtDari.Value = Date.Today
        dtSampai.Value = Date.Today
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' F5 in the code box opens a finder form for the current report type; other keys and other
    ''' report types do nothing here.
    ''' </summary>
    Private Sub txtKode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode.KeyDown
        Select Case Public_Var.ReportType
            Case "Customers_Detail"
                If e.KeyCode = Keys.F5 Then
                    With Find_Customer
                        .Status = "Customers_Detail"
                        .Show()
                        .Focus()
                    End With
                End If
            Case "Supplier_Detail"
                If e.KeyCode = Keys.F5 Then
                    With Find_Supplier
                        .Status = "Supplier_Detail"
                        .Show()
                        .Focus()
                    End With
                End If
            ' Consignor lookups reuse the supplier finder with the "Supplier_Detail" status, so
            ' the finder treats them like a supplier detail search.
            Case "Periodic Sales Consigment Per Consignor"
                If e.KeyCode = Keys.F5 Then
                    With Find_Supplier
                        .Status = "Supplier_Detail"
                        .Show()
                        .Focus()
                    End With
                End If
            ' Same supplier finder and status as the per-consignor sales case.
            Case "Stock Consigment"
                If e.KeyCode = Keys.F5 Then
                    With Find_Supplier
                        .Status = "Supplier_Detail"
                        .Show()
                        .Focus()
                    End With
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Every change to the code box, typed or set by a finder, triggers a fresh name lookup, so
    ''' `txtNama` follows the code.
    ''' </summary>
    Private Sub txtKode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtKode.TextChanged
        CEK_CS()
    End Sub

End Class
