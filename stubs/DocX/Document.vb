' Stand-in for the Xceed DocX library (namespaces Xceed.Document.NET and Xceed.Words.NET), which is
' not served here. It has only the members the label-printing code calls, and writes a real Word
' (OOXML) file through DocumentFormat.OpenXml when Save is called. Lengths are in points.
' This file: the document, its page settings, and the Container base shared with table cells.
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Xceed.Document.NET

    Public Enum DocumentTypes
        Document
    End Enum

    Public Enum Orientation
        Portrait
    End Enum

    ''' <summary>Page orientation, written on every section when the document is saved.</summary>
    Public Class PageLayout
        Public Property Orientation As Orientation
    End Class

    ''' <summary>Something holding paragraphs: the document body or a table cell.</summary>
    Public MustInherit Class Container
        Friend ReadOnly Element As OpenXmlElement

        Friend Sub New(element As OpenXmlElement)
            Me.Element = element
        End Sub

        ''' <summary>The paragraphs inside, in document order (a new list on every call).</summary>
        Public ReadOnly Property Paragraphs As List(Of Paragraph)
            Get
                Return Element.Descendants(Of W.Paragraph)().Select(Function(p) New Paragraph(p)).ToList()
            End Get
        End Property

        ''' <summary>Sets the direction of every paragraph inside.</summary>
        Public Sub SetDirection(direction As Direction)
            For Each p As Paragraph In Paragraphs
                p.Direction = direction
            Next
        End Sub

        ''' <summary>Points to twentieths of a point.</summary>
        Friend Shared Function Twips(points As Double) As Integer
            Return CInt(System.Math.Round(points * 20))
        End Function
    End Class

    ''' <summary>
    ''' A Word document being built in memory. Save writes it to the path given to DocX.Create.
    ''' </summary>
    Public Class Document
        Inherits Container

        Private ReadOnly _fileName As String
        Private ReadOnly _root As W.Document
        Private ReadOnly _images As New List(Of Image)
        Private _lastId As UInteger

        Public Property PageWidth As Single = 595.3F
        Public Property PageHeight As Single = 841.9F
        Public Property MarginTop As Single = 72
        Public Property MarginBottom As Single = 72
        Public Property MarginLeft As Single = 72
        Public Property MarginRight As Single = 72
        Public ReadOnly Property PageLayout As New PageLayout()

        Friend Sub New(fileName As String)
            MyBase.New(New W.Body())
            _fileName = fileName
            _root = New W.Document(Element)
        End Sub

        ''' <summary>Appends an empty paragraph at the end of the document.</summary>
        Public Function InsertParagraph() As Paragraph
            Return New Paragraph(Element.AppendChild(New W.Paragraph()))
        End Function

        ''' <summary>
        ''' Appends a table with thin single borders, spanning the text width between the margins,
        ''' its columns equally wide.
        ''' </summary>
        Public Function InsertTable(rowCount As Integer, columnCount As Integer) As Table
            Dim width As Integer = Twips(PageWidth - MarginLeft - MarginRight)
            Dim borders As New W.TableBorders(New W.TopBorder(), New W.LeftBorder(), New W.BottomBorder(),
                                              New W.RightBorder(), New W.InsideHorizontalBorder(), New W.InsideVerticalBorder())
            For Each b As W.BorderType In borders.ChildElements
                b.Val = W.BorderValues.Single
                b.Size = 4UI
                b.Color = "000000"
            Next
            Dim tbl As New W.Table(New W.TableProperties(
                New W.TableWidth With {.Width = width.ToString(), .Type = W.TableWidthUnitValues.Dxa}, borders))
            Dim grid As New W.TableGrid()
            For c As Integer = 1 To columnCount
                grid.AppendChild(New W.GridColumn With {.Width = (width \ columnCount).ToString()})
            Next
            tbl.AppendChild(grid)
            For r As Integer = 1 To rowCount
                Dim tr As New W.TableRow()
                For c As Integer = 1 To columnCount
                    tr.AppendChild(New W.TableCell(New W.TableCellProperties(), New W.Paragraph()))
                Next
                tbl.AppendChild(tr)
            Next
            Table.Fit(tbl)
            Element.AppendChild(tbl)
            Return New Table(tbl)
        End Function

        ''' <summary>
        ''' Ends the current section here; what follows starts a new section on a new page. The
        ''' paragraph carrying the break is 1 point high, so it does not push a full label page over.
        ''' A second 1-point paragraph opens the new section: LibreOffice drops a section break
        ''' that is directly followed by a table.
        ''' </summary>
        Public Sub InsertSectionPageBreak(Optional trackChanges As Boolean = False)
            Dim p As W.Paragraph = Paragraph.Thin()
            p.ParagraphProperties.SectionProperties = New W.SectionProperties()
            Element.AppendChild(p)
            Element.AppendChild(Paragraph.Thin())
        End Sub

        ''' <summary>Adds the image file (JPEG, or PNG by its extension) to the document.</summary>
        Public Function AddImage(filename As String) As Image
            Dim img As New Image(Me, "rIdImg" & (_images.Count + 1), filename)
            _images.Add(img)
            Return img
        End Function

        ''' <summary>Next drawing object id, unique in the document.</summary>
        Friend Function NextId() As UInteger
            _lastId += 1UI
            Return _lastId
        End Function

        ''' <summary>
        ''' Writes the document (OOXML, whatever the file's extension) to the path given to
        ''' DocX.Create, replacing any file there. Page size, margins and orientation go on every
        ''' section. The password argument is not supported: the callers pass "".
        ''' </summary>
        Public Sub Save(Optional password As String = "")
            For Each s As W.SectionProperties In Element.Elements(Of W.SectionProperties)().ToList()
                s.Remove()
            Next
            Element.AppendChild(New W.SectionProperties())
            For Each s As W.SectionProperties In Element.Descendants(Of W.SectionProperties)()
                s.RemoveAllChildren()
                s.Append(New W.SectionType With {.Val = W.SectionMarkValues.NextPage},
                         New W.PageSize With {.Width = CUInt(Twips(PageWidth)), .Height = CUInt(Twips(PageHeight)),
                                              .Orient = W.PageOrientationValues.Portrait},
                         New W.PageMargin With {.Top = Twips(MarginTop), .Bottom = Twips(MarginBottom),
                                                .Left = CUInt(Twips(MarginLeft)), .Right = CUInt(Twips(MarginRight)),
                                                .Header = 0UI, .Footer = 0UI, .Gutter = 0UI})
            Next
            Using pkg As WordprocessingDocument = WordprocessingDocument.Create(_fileName, WordprocessingDocumentType.Document)
                Dim main As MainDocumentPart = pkg.AddMainDocumentPart()
                main.Document = CType(_root.CloneNode(True), W.Document)
                For Each img As Image In _images
                    Dim type As ImagePartType = If(img.FileName.EndsWith(".png", StringComparison.OrdinalIgnoreCase), ImagePartType.Png, ImagePartType.Jpeg)
                    Using fs As FileStream = File.OpenRead(img.FileName)
                        main.AddImagePart(type, img.Id).FeedData(fs)
                    End Using
                Next
                main.Document.Save()
            End Using
        End Sub
    End Class

End Namespace
