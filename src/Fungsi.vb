' Shared helpers that spell a whole number in Indonesian words, find a month's first and last day,
' pass stored SQL Server credentials to cryRpt, and export a DataSet's tables to an .xls workbook.
' The logon helpers act only under SQL Server Authentication, and they differ in their target and
' in whether errors escape.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Data
Imports ExcelLibrary.SpreadSheet

Module Fungsi

    ''' <summary>
    ''' Each branch names the leading part and recurses on the rest: 115 gives " Seratus" plus
    ''' Terbilang(15), which is " Lima" plus " Belas". nilai must be zero or more. A zero remainder
    ''' adds a trailing space, so 20 gives " Dua Puluh ", and 10^15 or more returns an empty string.
    ''' </summary>
    Public Function Terbilang(ByVal nilai As Long) As String
        Dim BelVal As String()
        BelVal = New String(11) {"", "Satu", "Dua", "Tiga", "Empat", "Lima", "Enam", "Tujuh", "Delapan", "Sembilan", "Sepuluh", "Sebelas"}
        If nilai < 12 Then
            Return " " + BelVal(nilai)
        ElseIf nilai < 20 Then
            Return Terbilang(nilai - 10) + " Belas"
        ElseIf nilai < 100 Then
            Return Terbilang(nilai \ 10) + " Puluh" + Terbilang(nilai Mod 10)
        ElseIf nilai < 200 Then
            Return " Seratus" + Terbilang(nilai - 100)
        ElseIf nilai < 1000 Then
            Return Terbilang(nilai \ 100) + " Ratus" + Terbilang(nilai Mod 100)
        ElseIf nilai < 2000 Then
            Return " Seribu" + Terbilang(nilai - 1000)
        ElseIf nilai < 1000000 Then
            Return Terbilang(nilai \ 1000) + " Ribu" + Terbilang(nilai Mod 1000)
        ElseIf nilai < 1000000000 Then
            Return Terbilang(nilai \ 1000000) + " Juta" + Terbilang(nilai Mod 1000000)
        ElseIf nilai < 1000000000000 Then
            Return Terbilang(nilai \ 1000000000) + " Milyar" + Terbilang(nilai Mod 1000000000)
        ElseIf nilai < 1000000000000000 Then
            Return Terbilang(nilai \ 1000000000000) + " Trilyun" + Terbilang(nilai Mod 1000000000000)
        End If
        Return ""
    End Function


    Public Function GetFirstDayOfMonth(ByVal dtDate As Date) As Date
        Dim dtFrom As Date = dtDate

        ' Steps back Day-1 days, so the time of day is kept: the 17th at 10:30 becomes the 1st at
        ' 10:30.
        dtFrom = dtFrom.AddDays(-(dtFrom.Day - 1))
        Return dtFrom
    End Function

    'Returns last day of the selected month
    Public Function GetLastDayOfMonth(ByVal dtDate As Date) As Date
        Dim dtTo As New Date(dtDate.Year, dtDate.Month, 1)
        ' Starts at midnight on the 1st, moves a month ahead, then subtracts that day (1).
        ' February in a leap year therefore yields the 29th at midnight.
        dtTo = dtTo.AddMonths(1)
        dtTo = dtTo.AddDays(-(dtTo.Day))
        Return dtTo
    End Function

    Public Sub DBLogon()
        If My.Settings.Authentication = "SQL Server Authentication" Then
            Try
                ' Any exception from the logon is discarded; DBNLogon makes the same call but lets
                ' the exception propagate.
                cryRpt.SetDatabaseLogon(My.Settings.UserID, My.Settings.Password)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub DBNLogon()
        If My.Settings.Authentication = "SQL Server Authentication" Then
            cryRpt.SetDatabaseLogon(My.Settings.UserID, My.Settings.Password)
        End If
    End Sub

    Public Sub DBLogon_Subreport0()
        If My.Settings.Authentication = "SQL Server Authentication" Then
            Try
                ' Only the first subreport receives the credentials, and errors are discarded as
                ' in DBLogon.
                cryRpt.Subreports(0).SetDatabaseLogon(My.Settings.UserID, My.Settings.Password)
            Catch ex As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' Writes each table to its own sheet named SheetName, with column names in row 0 and data from
    ''' row 1, then saves to pFileName. It shows a message and returns True on success, or shows the
    ''' error and returns False.
    ''' </summary>
    Public Function WriteXLSFile(ByVal pFileName As String, ByVal pDataSet As DataSet, ByVal SheetName As String)
        Try
            Dim pExcelFile As New Workbook
            Dim pWSheet As Worksheet
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim pStrval As String = String.Empty
            Dim pSingleVal As Double = 0
            Dim pDtime As Date
            Dim X As Integer = 0
            Dim k As Integer = 0
            Dim io As Integer = 0
            ' A null or empty DataSet skips the loop and leaves k at 0.
            If Not pDataSet Is Nothing AndAlso pDataSet.Tables.Count > 0 Then
                For Each pTable As DataTable In pDataSet.Tables
                    io = io + 1
                    i = 0
                    j = 0
                    pWSheet = New Worksheet(SheetName)
                    For Each pCol As DataColumn In pTable.Columns
                        pWSheet.Cells(i, j) = New Cell(pCol.ColumnName)
                        j += 1
                    Next
                    i = 1
                    For Each pRow As DataRow In pTable.Rows
                        j = 0
                        For Each pCol As DataColumn In pTable.Columns
                            pStrval = pRow(pCol.ColumnName).ToString
                            ' Date columns go through text, so a DBNull or unparsable value makes
                            ' TryParse yield DateTime.MinValue, written as yyyy-MM-dd.
                            If pCol.DataType Is GetType(DateTime) Then
                                DateTime.TryParse(pStrval, pDtime)
                                pWSheet.Cells(i, j) = New Cell(pDtime, "yyyy-MM-dd")
                            Else
                                pWSheet.Cells(i, j) = New Cell((pRow(pCol.ColumnName)))
                            End If
                            j += 1
                        Next
                        i = i + 1
                    Next
                    pExcelFile.Worksheets.Add(pWSheet)
                    ' k sums the header row plus data rows across all tables; a table of 10 rows
                    ' adds 11.
                    k += i
                Next
            End If
            ' When that total is below 100, an extra sheet named Sheet X is added, with spaces in
            ' rows 1 to 99.
            If k < 100 Then
                pWSheet = New Worksheet("Sheet X")
                For X = 1 To 99
                    pWSheet.Cells(X, 0) = New Cell(" ")
                Next
                pExcelFile.Worksheets.Add(pWSheet)
            End If
            pExcelFile.Save(pFileName)
            MsgBox("Export Data Sukses", MsgBoxStyle.Information)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

    End Function
End Module
