Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
''' <summary>
''' The program's globals: the shared connection, reader, commands and data objects of each table,
''' the Crystal Reports objects, the company data and the logged-in user. A class with Shared
''' members, imported project-wide, so that the files reach them bare or as Public_Var.X.
''' </summary>
Public NotInheritable Class Public_Var
    ''' <summary>
    ''' CEK_VER offers the upgrade only while DBVer is below this value. A database reporting 9 or
    ''' 9.5 gets the prompt, and one reporting 10 or more does not. Raising this number makes every
    ''' older database ask to be upgraded on its next check.
    ''' </summary>
    Public Const AppVer As Double = 10
    ''' <summary>
    ''' One connection object serves the program. CEK_VER, Read_Setting and the cboAkun handler
    ''' assign SQL_Conn.Open to a command's Connection and then call SQL_Conn.Close, in a Finally
    ''' block or after the Try. Each query therefore opens and closes it around its own work.
    ''' </summary>
    Public Shared SQL_Conn As New SQL_DB.SQL_Connection
    Public Shared Online_Conn As New Online_DB.Online_Connection
    ''' <summary>
    ''' A single reader field is shared by every method that reads, so each ExecuteReader call
    ''' replaces the reference left by the one before. CEK_VER and Read_Setting close it in Finally
    ''' before they close the connection.
    ''' </summary>
    Public Shared Reader As SqlDataReader
    ''' <summary>
    ''' Holds the answer of the latest Yes/No MsgBox. CEK_VER, DGX_KeyDown and btnCancel_Click test
    ''' it right after assigning it, and its value means something only until the next prompt
    ''' overwrites it.
    ''' </summary>
    Public Shared Msg As MsgBoxResult

    '/// Crystal Reports
    Public Shared cryRpt As New ReportDocument
    ''' <summary>
    ''' These parameter and table objects are declared without New, so each stays Nothing until code
    ''' assigns it. Touching a member of one before then throws NullReferenceException.
    ''' </summary>
    Public Shared crParameterFieldDefinitions As ParameterFieldDefinitions
    Public Shared crParameterFieldLocation As ParameterFieldDefinition
    Public Shared crParameterValues As ParameterValues
    Public Shared crParameterDiscreteValue As ParameterDiscreteValue
    ''' <summary>
    ''' Unlike the parameter fields, the report document, this connection info and the table logon
    ''' info are created once when the class is first used. Every report shares these instances and
    ''' finds whatever values were set on them last.
    ''' </summary>
    Public Shared crConnectionInfo As New ConnectionInfo
    Public Shared crtableLogoninfo As New TableLogOnInfo
    Public Shared CrTables As Tables
    Public Shared CrTable As Table

    '/// Company, user and licence
    Public Shared Naper, Alamat, Telpon, NPWP, Cust, Alamat_C, Regions As String
    ''' <summary>
    ''' With one As clause after a list of names, each name is a String. All of them start as
    ''' Nothing rather than empty text until code fills them.
    ''' </summary>
    Public Shared User_ID, Username, Password, Level As String
    Public Shared Status_Aktivasi, Key_Code, Code As String
    ''' <summary>
    ''' CEK_VER fills this from the DB_Ver column. As a Shared Double it starts at 0, so if the Ver
    ''' table has no rows on the first check, 0 stays below AppVer and the upgrade is offered.
    ''' </summary>
    Public Shared DBVer As Double

    '/// Settings copied by GET_Settings
    Public Shared Usaha, Size_Nota, Def_Disc, My_Image As String
    ''' <summary>
    ''' Shared Booleans start as False, so each of these options reads as off until the settings
    ''' have been copied in.
    ''' </summary>
    Public Shared Customer_Based, Auto_Print, Auto_Qty, Auto_Disc, Auto_Price As Boolean

    '/// State shared between forms
    Public Shared ReportType, StatusAkun, List_Type, Jurnal_Type, Status_Sales, Tahun, Bulan As String
    ''' <summary>
    ''' These flags, and the integers below that start at 0, keep the value the last form set on
    ''' them. A form that depends on one has to set it first rather than assume a default.
    ''' </summary>
    Public Shared Posted, Editing As Boolean
    Public Shared Sales_Form_Status, Sales_Form_Status2, Purchase_Form_Status As Integer

    '/// Commands, adapters, data sets, tables and SQL text of each table
    Public Shared cmdAktiva As New SqlCommand
    ''' <summary>
    ''' Each command object is created once and shared. Parameters added to one stay on it until
    ''' Parameters.Clear is called, so code that reuses one for a second query must clear them
    ''' first, or the old values are sent again.
    ''' </summary>
    Public Shared cmdAkun As New SqlCommand
    Public Shared cmdAkunCategory As New SqlCommand
    Public Shared cmdAkunGroup As New SqlCommand
    Public Shared cmdAkunHeader As New SqlCommand
    Public Shared cmdAnggota As New SqlCommand
    Public Shared cmdAnggota_Simpanan As New SqlCommand
    Public Shared cmdAturStock As New SqlCommand
    Public Shared cmdBarang As New SqlCommand
    Public Shared cmdBarang_CSP As New SqlCommand
    Public Shared cmdBeliDetail As New SqlCommand
    Public Shared cmdBeliDetailTemp As New SqlCommand
    Public Shared cmdBeliHead As New SqlCommand
    Public Shared cmdBy_Op As New SqlCommand
    Public Shared cmdCSP As New SqlCommand
    Public Shared cmdCustomer As New SqlCommand
    Public Shared cmdDetail As New SqlCommand
    Public Shared cmdDokter As New SqlCommand
    Public Shared cmdFBarang As New SqlCommand
    Public Shared cmdHutang As New SqlCommand
    Public Shared cmdJenis As New SqlCommand
    Public Shared cmdJualDetail As New SqlCommand
    Public Shared cmdJualDetailOrder As New SqlCommand
    Public Shared cmdJualDetailTemp As New SqlCommand
    Public Shared cmdJualHead As New SqlCommand
    Public Shared cmdJualHeadOrder As New SqlCommand
    Public Shared cmdJurnal As New SqlCommand
    Public Shared cmdJurnal_Detail As New SqlCommand
    Public Shared cmdJurnal_Head As New SqlCommand
    Public Shared cmdLokasi As New SqlCommand
    Public Shared cmdPStockDetail As New SqlCommand
    Public Shared cmdPStockDetailTemp As New SqlCommand
    Public Shared cmdPStockHead As New SqlCommand
    Public Shared cmdPecahStock As New SqlCommand
    Public Shared cmdPendingHead As New SqlCommand
    Public Shared cmdPiutang As New SqlCommand
    Public Shared cmdReturBeli As New SqlCommand
    Public Shared cmdReturBeliHead As New SqlCommand
    Public Shared cmdReturJualHead As New SqlCommand
    Public Shared cmdSalesman As New SqlCommand
    Public Shared cmdStock As New SqlCommand
    Public Shared cmdStock_Kritis As New SqlCommand
    Public Shared cmdStock_Transfer As New SqlCommand
    Public Shared cmdStock_Transfer_Head As New SqlCommand
    Public Shared cmdSumBeliDetailTemp As New SqlCommand
    Public Shared cmdSumBy_Op As New SqlCommand
    Public Shared cmdSumJualDetailTemp As New SqlCommand
    Public Shared cmdSumJurnal As New SqlCommand
    Public Shared cmdSumPStockDetailTemp As New SqlCommand
    Public Shared cmdSupplier As New SqlCommand
    Public Shared cmdSystem As New SqlCommand
    Public Shared cmdUser As New SqlCommand
    Public Shared cmdcboBarang As New SqlCommand
    Public Shared objCommand As New SqlCommand
    Public Shared DMLSql As New SqlCommand
    ''' <summary>
    ''' The adapters have no New, so each is Nothing until a method assigns one built for its query.
    ''' Calling Fill or Update on one before that throws NullReferenceException.
    ''' </summary>
    Public Shared daAktiva As SqlDataAdapter
    Public Shared daAkun As SqlDataAdapter
    Public Shared daAkunCategory As SqlDataAdapter
    Public Shared daAnggota As SqlDataAdapter
    Public Shared daAnggota_Simpanan As SqlDataAdapter
    Public Shared daAturStock As SqlDataAdapter
    Public Shared daBarang As SqlDataAdapter
    Public Shared daBarang_CSP As SqlDataAdapter
    Public Shared daBeliDetail As SqlDataAdapter
    Public Shared daBeliDetailTemp As SqlDataAdapter
    Public Shared daBeliHead As SqlDataAdapter
    Public Shared daBy_Op As SqlDataAdapter
    Public Shared daCSP As SqlDataAdapter
    Public Shared daCustomer As SqlDataAdapter
    Public Shared daDokter As SqlDataAdapter
    Public Shared daFBarang As SqlDataAdapter
    Public Shared daHutang As SqlDataAdapter
    Public Shared daJenis As SqlDataAdapter
    Public Shared daJualDetail As SqlDataAdapter
    Public Shared daJualDetailOrder As SqlDataAdapter
    Public Shared daJualDetailTemp As SqlDataAdapter
    Public Shared daJualHead As SqlDataAdapter
    Public Shared daJualHeadOrder As SqlDataAdapter
    Public Shared daJurnal As SqlDataAdapter
    Public Shared daJurnal_Head As SqlDataAdapter
    Public Shared daLR_By_HPP As SqlDataAdapter
    Public Shared daLokasi As SqlDataAdapter
    Public Shared daPStockDetail As SqlDataAdapter
    Public Shared daPStockDetailTemp As SqlDataAdapter
    Public Shared daPStockHead As SqlDataAdapter
    Public Shared daPecahStock As SqlDataAdapter
    Public Shared daPendingHead As SqlDataAdapter
    Public Shared daPiutang As SqlDataAdapter
    Public Shared daReturBeli As SqlDataAdapter
    Public Shared daReturBeliHead As SqlDataAdapter
    Public Shared daReturJualHead As SqlDataAdapter
    Public Shared daSalesman As SqlDataAdapter
    Public Shared daStock As SqlDataAdapter
    Public Shared daStock_Kritis As SqlDataAdapter
    Public Shared daStock_Transfer As SqlDataAdapter
    Public Shared daStock_Transfer_Head As SqlDataAdapter
    Public Shared daSupplier As SqlDataAdapter
    Public Shared daUser As SqlDataAdapter
    Public Shared dacboBarang As SqlDataAdapter
    Public Shared objDataAdapter As SqlDataAdapter
    Public Shared Grid As SqlDataAdapter
    ''' <summary>
    ''' Each data set is created once and kept for the life of the program. A Fill into a table that
    ''' already has rows adds the new rows to them, and only rows with a matching primary key are
    ''' updated instead. A reload therefore shows duplicates unless the table is cleared first.
    ''' </summary>
    Public Shared dsAktiva As New DataSet
    Public Shared dsAkun As New DataSet
    Public Shared dsAkunCategory As New DataSet
    Public Shared dsAnggota As New DataSet
    Public Shared dsAnggota_Simpanan As New DataSet
    Public Shared dsAturStock As New DataSet
    Public Shared dsBarang As New DataSet
    Public Shared dsBarang_CSP As New DataSet
    Public Shared dsBeliDetail As New DataSet
    Public Shared dsBeliDetailTemp As New DataSet
    Public Shared dsBeliHead As New DataSet
    Public Shared dsBy_Op As New DataSet
    Public Shared dsCSP As New DataSet
    Public Shared dsCustomer As New DataSet
    Public Shared dsDokter As New DataSet
    Public Shared dsFBarang As New DataSet
    Public Shared dsHutang As New DataSet
    Public Shared dsJenis As New DataSet
    Public Shared dsJualDetail As New DataSet
    Public Shared dsJualDetailOrder As New DataSet
    Public Shared dsJualDetailTemp As New DataSet
    Public Shared dsJualHead As New DataSet
    Public Shared dsJualHeadOrder As New DataSet
    Public Shared dsJurnal As New DataSet
    Public Shared dsJurnal_Head As New DataSet
    Public Shared dsLR_By_HPP As New DataSet
    Public Shared dsLokasi As New DataSet
    Public Shared dsPStockDetail As New DataSet
    Public Shared dsPStockDetailTemp As New DataSet
    Public Shared dsPStockHead As New DataSet
    Public Shared dsPecahStock As New DataSet
    Public Shared dsPendingHead As New DataSet
    Public Shared dsPiutang As New DataSet
    Public Shared dsReturBeli As New DataSet
    Public Shared dsReturBeliHead As New DataSet
    Public Shared dsReturJualHead As New DataSet
    Public Shared dsSalesman As New DataSet
    Public Shared dsStock As New DataSet
    Public Shared dsStock_Kritis As New DataSet
    Public Shared dsStock_Transfer As New DataSet
    Public Shared dsStock_Transfer_Head As New DataSet
    Public Shared dsSupplier As New DataSet
    Public Shared dsUser As New DataSet
    Public Shared dscboBarang As New DataSet
    Public Shared objDataSet As New DataSet
    Public Shared Ds As New DataSet
    ''' <summary>
    ''' These tables are separate instances from the data sets above, and nothing here links dtAkun
    ''' to dsAkun. Filling one leaves the other unchanged.
    ''' </summary>
    Public Shared dtAktiva As New DataTable
    Public Shared dtAkun As New DataTable
    Public Shared dtAkunCategory As New DataTable
    Public Shared dtAnggota As New DataTable
    Public Shared dtAnggota_Simpanan As New DataTable
    Public Shared dtAturStock As New DataTable
    Public Shared dtBarang As New DataTable
    Public Shared dtBarang_CSP As New DataTable
    Public Shared dtBeliDetail As New DataTable
    Public Shared dtBeliDetailTemp As New DataTable
    Public Shared dtBeliHead As New DataTable
    Public Shared dtBy_Op As New DataTable
    Public Shared dtCSP As New DataTable
    Public Shared dtCustomer As New DataTable
    Public Shared dtDokter As New DataTable
    Public Shared dtFBarang As New DataTable
    Public Shared dtHutang As New DataTable
    Public Shared dtJenis As New DataTable
    Public Shared dtJualDetail As New DataTable
    Public Shared dtJualDetailOrder As New DataTable
    Public Shared dtJualDetailTemp As New DataTable
    Public Shared dtJualHead As New DataTable
    Public Shared dtJualHeadOrder As New DataTable
    Public Shared dtJurnal As New DataTable
    Public Shared dtJurnal_Head As New DataTable
    Public Shared dtLR_By_HPP As New DataTable
    Public Shared dtLokasi As New DataTable
    Public Shared dtPStockDetail As New DataTable
    Public Shared dtPStockDetailTemp As New DataTable
    Public Shared dtPStockHead As New DataTable
    Public Shared dtPecahStock As New DataTable
    Public Shared dtPendingHead As New DataTable
    Public Shared dtPiutang As New DataTable
    Public Shared dtReturBeli As New DataTable
    Public Shared dtReturBeliHead As New DataTable
    Public Shared dtReturJualHead As New DataTable
    Public Shared dtSalesman As New DataTable
    Public Shared dtStock As New DataTable
    Public Shared dtStock_Kritis As New DataTable
    Public Shared dtStock_Transfer As New DataTable
    Public Shared dtStock_Transfer_Head As New DataTable
    Public Shared dtSupplier As New DataTable
    Public Shared dtUser As New DataTable
    Public Shared dtcboBarang As New DataTable
    Public Shared objDataTable As New DataTable
    ''' <summary>
    ''' The SQL text fields start as Nothing. Assigning one changes no command, because a command
    ''' runs new text only after it is set on its CommandText.
    ''' </summary>
    Public Shared strSQLAktiva As String
    Public Shared strSQLAkun As String
    Public Shared strSQLAkunGroup As String
    Public Shared strSQLAkunHeader As String
    Public Shared strSQLAnggota As String
    Public Shared strSQLAnggota_Simpanan As String
    Public Shared strSQLAturStock As String
    Public Shared strSQLBarang As String
    Public Shared strSQLBeliDetail As String
    Public Shared strSQLBeliDetailTemp As String
    Public Shared strSQLBeliHead As String
    Public Shared strSQLBy_Op As String
    Public Shared strSQLCSP As String
    Public Shared strSQLCustomer As String
    Public Shared strSQLDokter As String
    Public Shared strSQLFBarang As String
    Public Shared strSQLHutang As String
    Public Shared strSQLJenis As String
    Public Shared strSQLJualDetail As String
    Public Shared strSQLJualDetailOrder As String
    Public Shared strSQLJualDetailTemp As String
    Public Shared strSQLJualHead As String
    Public Shared strSQLJualHeadOrder As String
    Public Shared strSQLLokasi As String
    Public Shared strSQLPStockDetail As String
    Public Shared strSQLPStockDetailTemp As String
    Public Shared strSQLPStockHead As String
    Public Shared strSQLPecahStock As String
    Public Shared strSQLPendingHead As String
    Public Shared strSQLPiutang As String
    Public Shared strSQLReturBeliHead As String
    Public Shared strSQLReturJualHead As String
    Public Shared strSQLStock As String
    Public Shared strSQLStock_Transfer_Head As String
    Public Shared strSQLSumAktiva As String
    Public Shared strSQLSumAnggota As String
    Public Shared strSQLSumCustomer As String
    Public Shared strSQLSumSupplier As String
    Public Shared strSQLSupplier As String
    Public Shared strSQLUser As String
    Public Shared StrSQLJurnal_Head As String
    ''' <summary>
    ''' Any form can set StrSQL and Tabel, so a value one form leaves here is still there when
    ''' another form reads it.
    ''' </summary>
    Public Shared StrSQL As String
    Public Shared Tabel As String
End Class
