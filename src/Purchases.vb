' Holds the state of a purchase-entry form (running totals, discounts, payment amounts and a rate
' multiplier read from application settings) and releases designer components on disposal.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Purchase
   Inherits DevComponents.DotNetBar.Office2007Form

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   Public Jenis_Purchase As String
   Private Status_Trx As String
   Private Total As Double
   Private TotalDisc As Double
   Private Subtotal As Double
   Private SubDiscount As Double

   Private Bayar As Double
   Private Sisa As Double
   Private PPN As Double
   ''' <summary>
   ''' Turns a percentage setting into a multiplier, so a setting of 10 gives 1.1.
   ''' </summary>
   Dim PPN_Val As Double = 1 + (My.Settings.PPN_Val / 100)
   ''' <summary>
   ''' Relies on PPN_Val being set first, because field initializers run in declaration order; 1.1
   ''' gives 0.1.
   ''' </summary>
   Dim PPN_Dec As Double = PPN_Val - 1

   Public strIDx As String

   Private DGX_DEL As String
   Private Lunas As Boolean

   Private Harga2 As Double
   Private Harga3 As Double
   Private Disc As Double
   Private Disc2 As Double
   Private Disc3 As Double
   Private SubDiscount2 As Double
   Private SubDiscount3 As Double

   Private StatusLokasi As Boolean

   Public Sub New()
      InitializeComponent()
   End Sub

   'Form overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      Try
         If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
         End If
      Finally
         ' Sits in Finally so the base form is disposed even when releasing components throws.
         MyBase.Dispose(disposing)
      End Try
   End Sub

End Class
