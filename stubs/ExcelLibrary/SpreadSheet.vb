' Stand-in for ExcelLibrary.SpreadSheet: only the types and members that the Apotek program uses
' (Fungsi.WriteXLSFile). Workbook.Save writes a real .xls (BIFF8) by handing on to NPOI.
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.Util

Namespace ExcelLibrary.SpreadSheet

    Public Class Workbook
        Public ReadOnly Property Worksheets As New List(Of Worksheet)

        ''' <summary>Writes the worksheets to an .xls file at path, replacing any file there.</summary>
        Public Sub Save(ByVal path As String)
            Dim book As New HSSFWorkbook
            For Each ws In Worksheets
                Dim sheet = book.CreateSheet(WorkbookUtil.CreateSafeSheetName(ws.Name))
                For Each entry In ws.CellList
                    Dim row = If(sheet.GetRow(entry.Key.Item1), sheet.CreateRow(entry.Key.Item1))
                    entry.Value.WriteTo(book, row.CreateCell(entry.Key.Item2))
                Next
            Next
            Using stream As New FileStream(path, FileMode.Create, FileAccess.Write)
                book.Write(stream)
            End Using
        End Sub
    End Class

    Public Class Worksheet
        Friend ReadOnly CellList As New Dictionary(Of Tuple(Of Integer, Integer), Cell)

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String

        ''' <summary>The cell at a zero-based row and column; Nothing where none was set.</summary>
        Public Property Cells(ByVal row As Integer, ByVal column As Integer) As Cell
            Get
                Dim c As Cell = Nothing
                CellList.TryGetValue(Tuple.Create(row, column), c)
                Return c
            End Get
            Set(ByVal value As Cell)
                CellList(Tuple.Create(row, column)) = value
            End Set
        End Property
    End Class

    Public Class Cell
        Public Sub New(ByVal value As Object)
            Me.Value = value
        End Sub

        Public Sub New(ByVal value As Object, ByVal format As String)
            Me.Value = value
            Me.Format = format
        End Sub

        Public ReadOnly Property Value As Object
        Public ReadOnly Property Format As String

        ' Numbers, dates and booleans keep their type; Nothing and DBNull leave the cell blank.
        Friend Sub WriteTo(ByVal book As HSSFWorkbook, ByVal target As NPOI.SS.UserModel.ICell)
            Select Case True
                Case Value Is Nothing OrElse TypeOf Value Is DBNull
                Case TypeOf Value Is Date
                    target.SetCellValue(CDate(Value))
                Case TypeOf Value Is Boolean
                    target.SetCellValue(CBool(Value))
                Case TypeOf Value Is Byte, TypeOf Value Is Short, TypeOf Value Is Integer, TypeOf Value Is Long,
                     TypeOf Value Is Single, TypeOf Value Is Double, TypeOf Value Is Decimal
                    target.SetCellValue(CDbl(Value))
                Case Else
                    target.SetCellValue(Value.ToString())
            End Select
            If Not String.IsNullOrEmpty(Format) Then
                Dim style = book.CreateCellStyle()
                style.DataFormat = book.CreateDataFormat().GetFormat(Format)
                target.CellStyle = style
            End If
        End Sub
    End Class

End Namespace
