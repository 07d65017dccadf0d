' Stand-in for CrystalDecisions.Windows.Forms.CrystalReportViewer (Crystal Reports): only the
' members that the Apotek program and its form designers use. It renders no report; it shows as
' text what the ReportDocument holds: the report file, the selection formula and each parameter.
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private Source As Object

        Public Sub New()
            ResizeRedraw = True
            BackColor = Color.White
        End Sub

        Public Property ReportSource As Object
            Get
                Return Source
            End Get
            Set(ByVal value As Object)
                Source = value
                Invalidate()
            End Set
        End Property

        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean = True
        Public Property DisplayStatusBar As Boolean = True
        Public Property ShowRefreshButton As Boolean = True
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""

        ''' <summary>There is no printing here: does nothing.</summary>
        Public Sub PrintReport()
        End Sub

        ''' <summary>The text shown: the report file, the selection formula and each parameter
        ''' name = value, read from the ReportDocument when asked.</summary>
        Public ReadOnly Property ReportText As String
            Get
                Dim doc = TryCast(Source, ReportDocument)
                If doc Is Nothing Then Return ""
                Dim s As New System.Text.StringBuilder
                s.AppendLine("Report: " & doc.FileName)
                s.AppendLine("Selection: " & doc.RecordSelectionFormula)
                For Each field In doc.DataDefinition.ParameterFields
                    Dim values = field.CurrentValues
                    Dim shown As New List(Of String)
                    For i = 0 To values.Count - 1
                        shown.Add(Convert.ToString(values(i).Value))
                    Next
                    s.AppendLine(field.Name & " = " & String.Join(", ", shown))
                Next
                Return s.ToString()
            End Get
        End Property

        ' The text is read at paint time, so parameters set after ReportSource still show.
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, ReportText, Font, ClientRectangle, ForeColor,
                                  TextFormatFlags.WordBreak Or TextFormatFlags.Left Or TextFormatFlags.Top)
        End Sub
    End Class

End Namespace
