' Stand-in for the Xceed DocX library (namespaces Xceed.Document.NET and Xceed.Words.NET), which is
' not served here. It has only the members the label-printing code calls, and writes a real Word
' (OOXML) file through DocumentFormat.OpenXml when Save is called. Lengths are in points.
' This file: tables, rows, cells and cell borders.
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Xceed.Document.NET

    Public Enum AutoFit
        ColumnWidth
    End Enum

    Public Enum VerticalAlignment
        Bottom
    End Enum

    Public Enum TableCellBorderType
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum BorderStyle
        Tcbs_single
    End Enum

    ''' <summary>Line widths; each value is the width in eighths of a point.</summary>
    Public Enum BorderSize
        one = 2
        five = 10
        six = 12
        eight = 16
        twelve = 24
    End Enum

    ''' <summary>A cell border. A transparent colour means no line at all.</summary>
    Public Class Border
        Friend ReadOnly Size As BorderSize
        Friend ReadOnly Space As Single
        Friend ReadOnly LineColor As System.Drawing.Color

        Public Sub New(tcbs As BorderStyle, size As BorderSize, space As Single, color As System.Drawing.Color)
            Me.Size = size
            Me.Space = space
            LineColor = color
        End Sub
    End Class

    ''' <summary>A table in the document.</summary>
    Public Class Table
        Friend ReadOnly Element As W.Table

        Friend Sub New(element As W.Table)
            Me.Element = element
        End Sub

        Public ReadOnly Property Rows As List(Of Row)
            Get
                Return Element.Elements(Of W.TableRow)().Select(Function(r) New Row(r)).ToList()
            End Get
        End Property

        ''' <summary>ColumnWidth keeps the column widths as set (fixed table layout).</summary>
        Public WriteOnly Property AutoFit As AutoFit
            Set(value As AutoFit)
                Element.GetFirstChild(Of W.TableProperties)().TableLayout = New W.TableLayout With {.Type = W.TableLayoutValues.Fixed}
            End Set
        End Property

        ''' <summary>Gives every cell the width of the grid columns it spans.</summary>
        Friend Shared Sub Fit(tbl As W.Table)
            Dim cols As List(Of Integer) = Columns(tbl).Select(Function(g) CInt(g.Width.Value)).ToList()
            For Each tr As W.TableRow In tbl.Elements(Of W.TableRow)()
                Dim c As Integer = 0
                For Each tc As W.TableCell In tr.Elements(Of W.TableCell)()
                    Dim span As Integer = Cell.Span(tc)
                    Dim cellWidth As Integer = cols.Skip(c).Take(span).Sum()
                    tc.TableCellProperties.TableCellWidth = New W.TableCellWidth With {.Width = cellWidth.ToString(), .Type = W.TableWidthUnitValues.Dxa}
                    c += span
                Next
            Next
        End Sub

        Friend Shared Function Columns(tbl As W.Table) As List(Of W.GridColumn)
            Return tbl.GetFirstChild(Of W.TableGrid)().Elements(Of W.GridColumn)().ToList()
        End Function
    End Class

    ''' <summary>A table row.</summary>
    Public Class Row
        Friend ReadOnly Element As W.TableRow

        Friend Sub New(element As W.TableRow)
            Me.Element = element
        End Sub

        Public ReadOnly Property Cells As List(Of Cell)
            Get
                Return Element.Elements(Of W.TableCell)().Select(Function(c) New Cell(c)).ToList()
            End Get
        End Property

        ''' <summary>
        ''' Merges the cells from startIndex to endIndex into the first of them, which then spans
        ''' their columns and holds the paragraphs of all of them.
        ''' </summary>
        Public Sub MergeCells(startIndex As Integer, endIndex As Integer)
            Dim tcs As List(Of W.TableCell) = Element.Elements(Of W.TableCell)().ToList()
            Dim first As W.TableCell = tcs(startIndex)
            Dim span As Integer = Cell.Span(first)
            For i As Integer = startIndex + 1 To endIndex
                span += Cell.Span(tcs(i))
                For Each p As W.Paragraph In tcs(i).Elements(Of W.Paragraph)().ToList()
                    p.Remove()
                    first.AppendChild(p)
                Next
                tcs(i).Remove()
            Next
            first.TableCellProperties.GridSpan = New W.GridSpan With {.Val = span}
            Table.Fit(CType(Element.Parent, W.Table))
        End Sub
    End Class

    ''' <summary>A table cell.</summary>
    Public Class Cell
        Inherits Container

        Friend Sub New(element As W.TableCell)
            MyBase.New(element)
        End Sub

        Private ReadOnly Property Props As W.TableCellProperties
            Get
                Return CType(Element, W.TableCell).TableCellProperties
            End Get
        End Property

        Public WriteOnly Property VerticalAlignment As VerticalAlignment
            Set(value As VerticalAlignment)
                Props.TableCellVerticalAlignment = New W.TableCellVerticalAlignment With {.Val = W.TableVerticalAlignmentValues.Bottom}
            End Set
        End Property

        Public WriteOnly Property MarginLeft As Double
            Set(value As Double)
                Margins().LeftMargin = New W.LeftMargin With {.Width = Twips(value).ToString(), .Type = W.TableWidthUnitValues.Dxa}
            End Set
        End Property

        Public WriteOnly Property MarginRight As Double
            Set(value As Double)
                Margins().RightMargin = New W.RightMargin With {.Width = Twips(value).ToString(), .Type = W.TableWidthUnitValues.Dxa}
            End Set
        End Property

        ''' <summary>
        ''' Sets the width of the cell's column; the other columns share what is left of the
        ''' table's width.
        ''' </summary>
        Public WriteOnly Property Width As Double
            Set(value As Double)
                Dim tr As W.TableRow = CType(Element.Parent, W.TableRow)
                Dim tbl As W.Table = CType(tr.Parent, W.Table)
                Dim cols As List(Of W.GridColumn) = Table.Columns(tbl)
                Dim index As Integer = tr.Elements(Of W.TableCell)().TakeWhile(Function(c) c IsNot Element).Sum(Function(c) Span(c))
                Dim total As Integer = cols.Sum(Function(g) CInt(g.Width.Value))
                Dim own As Integer = Math.Min(Twips(value), total)
                For i As Integer = 0 To cols.Count - 1
                    cols(i).Width = If(i = index, own, (total - own) \ Math.Max(cols.Count - 1, 1)).ToString()
                Next
                Table.Fit(tbl)
            End Set
        End Property

        ''' <summary>Sets one edge of the cell's border.</summary>
        Public Sub SetBorder(borderType As TableCellBorderType, border As Border)
            Dim line As W.BorderType
            Select Case borderType
                Case TableCellBorderType.Top : line = New W.TopBorder()
                Case TableCellBorderType.Bottom : line = New W.BottomBorder()
                Case TableCellBorderType.Left : line = New W.LeftBorder()
                Case Else : line = New W.RightBorder()
            End Select
            If border.LineColor.A = 0 Then
                line.Val = W.BorderValues.Nil
            Else
                line.Val = W.BorderValues.Single
                line.Size = CUInt(border.Size)
                line.Space = CUInt(Math.Round(border.Space))
                line.Color = String.Format("{0:X2}{1:X2}{2:X2}", border.LineColor.R, border.LineColor.G, border.LineColor.B)
            End If
            If Props.TableCellBorders Is Nothing Then Props.TableCellBorders = New W.TableCellBorders()
            Dim borders As W.TableCellBorders = Props.TableCellBorders
            Select Case borderType
                Case TableCellBorderType.Top : borders.TopBorder = CType(line, W.TopBorder)
                Case TableCellBorderType.Bottom : borders.BottomBorder = CType(line, W.BottomBorder)
                Case TableCellBorderType.Left : borders.LeftBorder = CType(line, W.LeftBorder)
                Case Else : borders.RightBorder = CType(line, W.RightBorder)
            End Select
        End Sub

        Private Function Margins() As W.TableCellMargin
            If Props.TableCellMargin Is Nothing Then Props.TableCellMargin = New W.TableCellMargin()
            Return Props.TableCellMargin
        End Function

        ''' <summary>How many grid columns the cell spans.</summary>
        Friend Shared Function Span(tc As W.TableCell) As Integer
            Dim g As W.GridSpan = tc.TableCellProperties?.GridSpan
            Return If(g Is Nothing, 1, CInt(g.Val.Value))
        End Function
    End Class

End Namespace
