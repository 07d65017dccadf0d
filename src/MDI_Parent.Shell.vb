Imports System
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports System.Windows
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class MDI_Parent
    Inherits DevComponents.DotNetBar.Office2007Form

End Class
