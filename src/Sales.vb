' Holds the declarations for the Sales form: one set of fields holds its controls and a serial
' port, and another holds the running state of a sale, such as totals, quantities, discounts and
' flags. Because the class is Partial, other parts of Sales can read and change all of these
' fields. Construction goes through InitializeComponent, and teardown releases the shared
' component container before handing off to the base form's Dispose.
Imports System.Drawing.Printing
Imports System.Drawing.Graphics
Imports System.Drawing.Font
Imports System.Drawing.Brushes
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Sales
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these objects' events. Assigning a new
    ''' object to one of these fields moves those handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents txtKodeBarang As System.Windows.Forms.ComboBox
    Friend WithEvents txtNamaBarang As System.Windows.Forms.ComboBox
    Friend WithEvents SP As System.IO.Ports.SerialPort
    Friend WithEvents PendingTransaksiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPending As System.Windows.Forms.Button
    Friend WithEvents CariPendingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GoToGridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CariMemberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoQtyOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SmallStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents StripBatal As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StripMember As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StripBarang As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents SmallKeyLabel As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents StripGrid As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StripCariPending As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StripPending As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StripCard As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StripCash As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StripClose As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LargeStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel8 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel9 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LargeKeyLabel As System.Windows.Forms.Label
    Friend WithEvents cboHarga As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ReprintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFindDokter As System.Windows.Forms.Button
    Friend WithEvents txtAlamatDokter As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtNamaDokter As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtKodeDokter As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboSalesType As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtStock As System.Windows.Forms.TextBox

    ''' <summary>
    ''' These Public fields can be read and set by code outside the form, so renaming them or
    ''' changing their types affects callers. Pembayaran and Jenis_Sales start as Nothing, and
    ''' Pending starts as False until something assigns them.
    ''' </summary>
    Public Pembayaran As String
    Public Jenis_Sales As String
    Public Pending As Boolean

    ''' <summary>
    ''' These Private fields are visible only inside Sales and its other partial parts. The Double
    ''' fields start at 0, so running sums built on them begin from zero for each new form instance.
    ''' </summary>
    Private Status_Trx As String
    Private Subtotal As Double
    Private Subtotal2 As Double
    Private SubHPP As Double
    ''' <summary>
    ''' Dim at class level declares Private fields. A single As clause after a comma-separated list
    ''' gives every name in the list that type, so Harga2, Disc and Disc2 are all Double.
    ''' </summary>
    Dim Harga2, Disc, Disc2 As Double
    Dim SubDiscount1, SubDiscount As Double

    ''' <summary>
    ''' strIDx is Nothing until assigned, so code reading it before then must handle Nothing rather
    ''' than an empty string.
    ''' </summary>
    Public strIDx As String
    Private DGX_DEL As String
    Private Stock As Double
    Dim Stocked As Boolean
    Private Sat_Goss As Double
    Dim Qty As Double
    Dim Bayar, Sisa As Double
    Private Status_Jurnal As String
    Private Total As Double
    Private TotalHPP As Double
    Dim Jenis As Integer
    ''' <summary>
    ''' CardStatus starts as False.
    ''' </summary>
    Public CardStatus As Boolean

    Dim Adding As Boolean
    Dim Idx As Integer
    Dim OldQty As Double
    Dim OldSubHPP As Double
    Dim OldSubTotal As Double
    Dim OldSubDisc As Double
    Dim KodeBrg As String
    ''' <summary>
    ''' Harga is a String, while HargaLama and HargaBaru are Double, so any arithmetic that mixes
    ''' them goes through a string-to-number conversion.
    ''' </summary>
    Dim Harga As String
    Dim StatusHarga As String
    Dim HargaLama As Double
    Dim HargaBaru As Double
    ''' <summary>
    ''' NonBKP is a public Double that starts at 0 until assigned.
    ''' </summary>
    Public NonBKP As Double

    ''' <summary>
    ''' The constructor only calls InitializeComponent. The control fields stay Nothing until that
    ''' call assigns them, so no control may be touched before it returns.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees that MyBase.Dispose runs even if disposing the container
        ' throws.
        Try
            ' Managed cleanup runs only when disposing is True. The Nothing check skips the case
            ' where no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
