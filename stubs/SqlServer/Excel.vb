' Stand-in for Microsoft SQL Server (see Program.vb): OPENROWSET over Jet's Excel driver, reading
' and appending sheet rows with NPOI.
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Friend Module Excel
    ' OPENROWSET('Microsoft.Jet.OLEDB.4.0', 'Excel 8.0;Database=FILE;HDR=YES', 'SELECT * FROM [Sheet$]')
    Sub ParseArgs(args As String(), ByRef file As String, ByRef sheet As String, ByRef hdr As Boolean)
        If args.Length < 3 Then Throw New SqlError("OPENROWSET needs a provider, a connection text and a query.")
        hdr = True
        For Each part In args(1).Split(";"c)
            Dim kv = part.Split("="c, 2)
            If kv.Length < 2 Then Continue For
            Select Case kv(0).Trim().ToUpperInvariant()
                Case "DATABASE" : file = Program.HostPath(kv(1).Trim())
                Case "HDR" : hdr = Not kv(1).Trim().Equals("NO", StringComparison.OrdinalIgnoreCase)
            End Select
        Next
        ' Only the sheet name is taken from the query. Its column list and any conditions are
        ' ignored, and every row of the sheet is read, whereas Jet runs the query as written.
        Dim m = Text.RegularExpressions.Regex.Match(args(2), "(?:\[|FROM\s+)([^\[\]\s]+?)\$?(?:\]|\s*$)", Text.RegularExpressions.RegexOptions.IgnoreCase)
        sheet = If(m.Success, m.Groups(1).Value, args(2).TrimEnd("$"c))
        If file Is Nothing Then Throw New SqlError("OPENROWSET: no Database= in '" & args(1) & "'.")
    End Sub

    Private Function Load(file As String) As IWorkbook
        Using ms As New MemoryStream(IO.File.ReadAllBytes(file))
            Return WorkbookFactory.Create(ms)
        End Using
    End Function

    ' The rows of a sheet; names gets the column names (the first row with HDR=YES, else F1, F2 ...).
    Function Read(file As String, sheetName As String, hdr As Boolean, ByRef names As List(Of String)) As List(Of Object())
        If Not IO.File.Exists(file) Then Throw New SqlError("The Microsoft Jet database engine cannot open the file '" & file & "'.")
        Dim sh = Load(file).GetSheet(sheetName)
        If sh Is Nothing Then Throw New SqlError("The Microsoft Jet database engine could not find the object '" & sheetName & "$'.")
        Dim width = 0
        For r = sh.FirstRowNum To sh.LastRowNum
            Dim row = sh.GetRow(r)
            If row IsNot Nothing Then width = Math.Max(width, CInt(row.LastCellNum))
        Next
        names = New List(Of String)
        Dim start = sh.FirstRowNum
        For c = 0 To width - 1
            Dim v = If(hdr AndAlso sh.GetRow(start) IsNot Nothing, Value(sh.GetRow(start).GetCell(c)), Nothing)
            Dim name = If(v Is Nothing, "F" & (c + 1), v.ToString())
            If names.Contains(name, StringComparer.OrdinalIgnoreCase) Then name = "F" & (c + 1)
            names.Add(name)
        Next
        If hdr Then start += 1
        Dim rows As New List(Of Object())
        For r = start To sh.LastRowNum
            Dim row = sh.GetRow(r)
            If row Is Nothing Then Continue For
            Dim vals(width - 1) As Object
            For c = 0 To width - 1
                vals(c) = Value(row.GetCell(c))
            Next
            If vals.Any(Function(v) v IsNot Nothing) Then rows.Add(vals)
        Next
        Return rows
    End Function

    Private Function Value(c As ICell) As Object
        If c Is Nothing Then Return Nothing
        Dim t = c.CellType
        If t = CellType.Formula Then t = c.CachedFormulaResultType
        Select Case t
            Case CellType.Numeric
                ' Dates come back as ISO text and booleans (below) as 1 or 0, whereas Jet returns
                ' date and boolean values.
                If DateUtil.IsCellDateFormatted(c) Then Return DateText.ToIso(CDate(c.DateCellValue))
                Dim d = c.NumericCellValue
                If d = Math.Floor(d) AndAlso Math.Abs(d) < 1.0E+15 Then Return CLng(d)
                Return d
            Case CellType.String
                Return If(c.StringCellValue = "", Nothing, c.StringCellValue)
            Case CellType.Boolean
                Return If(c.BooleanCellValue, 1L, 0L)
            Case Else
                Return Nothing
        End Select
    End Function

    ' Appends the rows below the last used row of the sheet (made, with a header row, if missing).
    Sub Append(file As String, sheetName As String, rs As ResultSet)
        Dim wb = If(IO.File.Exists(file), Load(file), New HSSFWorkbook())
        Dim sh = wb.GetSheet(sheetName)
        If sh Is Nothing Then sh = wb.CreateSheet(sheetName)
        Dim at = sh.LastRowNum + 1
        If sh.PhysicalNumberOfRows = 0 Then
            Dim head = sh.CreateRow(0)
            For c = 0 To rs.Columns.Count - 1
                head.CreateCell(c).SetCellValue(rs.Columns(c).Name)
            Next
            at = 1
        End If
        Dim dateStyle = wb.CreateCellStyle()
        dateStyle.DataFormat = wb.CreateDataFormat().GetFormat("m/d/yyyy")
        For Each vals In rs.Rows
            Dim row = sh.CreateRow(at)
            at += 1
            For c = 0 To vals.Length - 1
                Dim v = vals(c)
                If v Is Nothing Then Continue For
                Dim cell = row.CreateCell(c)
                If TypeOf v Is DateTime Then
                    cell.SetCellValue(CDate(v))
                    cell.CellStyle = dateStyle
                ElseIf TypeOf v Is Boolean Then
                    cell.SetCellValue(CBool(v))
                ElseIf TypeOf v Is String OrElse TypeOf v Is Byte() Then
                    cell.SetCellValue(v.ToString())
                Else
                    cell.SetCellValue(Convert.ToDouble(v))
                End If
            Next
        Next
        Using fs As New FileStream(file, FileMode.Create, FileAccess.Write)
            wb.Write(fs)
        End Using
    End Sub
End Module
