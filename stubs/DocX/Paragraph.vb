' Stand-in for the Xceed DocX library (namespaces Xceed.Document.NET and Xceed.Words.NET), which is
' not served here. It has only the members the label-printing code calls, and writes a real Word
' (OOXML) file through DocumentFormat.OpenXml when Save is called. Lengths are in points.
' This file: paragraphs with their text formatting, and inline pictures.
Imports DocumentFormat.OpenXml
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports A = DocumentFormat.OpenXml.Drawing
Imports WP = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports PIC = DocumentFormat.OpenXml.Drawing.Pictures

Namespace Xceed.Document.NET

    Public Enum Alignment
        left = 0
        center = 1
    End Enum

    Public Enum Direction
        RightToLeft = 1
    End Enum

    ''' <summary>
    ''' A paragraph. Color, Font, FontSize and Bold format the text added by this object's last
    ''' Append; on a paragraph object that has appended nothing yet they format all its text.
    ''' </summary>
    Public Class Paragraph
        Friend ReadOnly Element As W.Paragraph
        Private _lastRun As W.Run

        Friend Sub New(element As W.Paragraph)
            Me.Element = element
        End Sub

        Public Function Append(text As String) As Paragraph
            _lastRun = Element.AppendChild(New W.Run(New W.RunProperties(),
                New W.Text(If(text, "")) With {.Space = SpaceProcessingModeValues.Preserve}))
            Return Me
        End Function

        Public Function Color(c As System.Drawing.Color) As Paragraph
            For Each rp As W.RunProperties In Targets()
                rp.Color = New W.Color With {.Val = String.Format("{0:X2}{1:X2}{2:X2}", c.R, c.G, c.B)}
            Next
            Return Me
        End Function

        ''' <summary>The font for Latin and for Arabic (complex script) text.</summary>
        Public Function Font(fontName As String) As Paragraph
            For Each rp As W.RunProperties In Targets()
                rp.RunFonts = New W.RunFonts With {.Ascii = fontName, .HighAnsi = fontName, .ComplexScript = fontName}
            Next
            Return Me
        End Function

        ''' <summary>Size in points, for Latin and for Arabic (complex script) text.</summary>
        Public Function FontSize(size As Double) As Paragraph
            Dim half As String = CInt(System.Math.Round(size * 2)).ToString()
            For Each rp As W.RunProperties In Targets()
                rp.FontSize = New W.FontSize With {.Val = half}
                rp.FontSizeComplexScript = New W.FontSizeComplexScript With {.Val = half}
            Next
            Return Me
        End Function

        Public Function Bold(Optional isBold As Boolean = True) As Paragraph
            For Each rp As W.RunProperties In Targets()
                rp.Bold = If(isBold, New W.Bold(), Nothing)
                rp.BoldComplexScript = If(isBold, New W.BoldComplexScript(), Nothing)
            Next
            Return Me
        End Function

        Public WriteOnly Property Alignment As Alignment
            Set(value As Alignment)
                Props().Justification = New W.Justification With {
                    .Val = If(value = Xceed.Document.NET.Alignment.center, W.JustificationValues.Center, W.JustificationValues.Left)}
            End Set
        End Property

        ''' <summary>RightToLeft makes the paragraph right-to-left (bidi).</summary>
        Public WriteOnly Property Direction As Direction
            Set(value As Direction)
                Props().BiDi = If(value = Xceed.Document.NET.Direction.RightToLeft, New W.BiDi(), Nothing)
            End Set
        End Property

        ''' <summary>Adds the picture inline, at its Width x Height.</summary>
        Public Function AppendPicture(picture As Picture) As Paragraph
            Element.AppendChild(New W.Run(picture.ToDrawing()))
            Return Me
        End Function

        Public Sub Remove(trackChanges As Boolean)
            Element.Remove()
        End Sub

        ''' <summary>Inserts a page break in a 1-point-high paragraph just before this one.</summary>
        Public Sub InsertPageBreakBeforeSelf()
            Dim p As W.Paragraph = Thin()
            p.AppendChild(New W.Run(New W.Break With {.Type = W.BreakValues.Page}))
            Element.InsertBeforeSelf(p)
        End Sub

        Private Function Props() As W.ParagraphProperties
            If Element.ParagraphProperties Is Nothing Then Element.ParagraphProperties = New W.ParagraphProperties()
            Return Element.ParagraphProperties
        End Function

        Private Function Targets() As IEnumerable(Of W.RunProperties)
            Dim runs As IEnumerable(Of W.Run) = If(_lastRun IsNot Nothing, {_lastRun}, Element.Elements(Of W.Run)())
            Return runs.Select(Function(r) If(r.RunProperties, r.PrependChild(New W.RunProperties()))).ToList()
        End Function

        ''' <summary>An empty paragraph exactly 1 point high, to carry page and section breaks.</summary>
        Friend Shared Function Thin() As W.Paragraph
            Return New W.Paragraph(New W.ParagraphProperties(
                New W.SpacingBetweenLines With {.Before = "0", .After = "0", .Line = "20", .LineRule = W.LineSpacingRuleValues.Exact},
                New W.ParagraphMarkRunProperties(New W.FontSize With {.Val = "2"})))
        End Function
    End Class

    ''' <summary>An image file added to a document with AddImage.</summary>
    Public Class Image
        Friend ReadOnly Document As Document
        Friend ReadOnly Id As String
        Friend ReadOnly FileName As String

        Friend Sub New(document As Document, id As String, fileName As String)
            Me.Document = document
            Me.Id = id
            Me.FileName = fileName
        End Sub

        ''' <summary>A picture of the image, sized by default at 96 pixels to the inch.</summary>
        Public Function CreatePicture() As Picture
            Using bmp As System.Drawing.Image = System.Drawing.Image.FromFile(FileName)
                Return New Picture(Me) With {.Width = bmp.Width * 0.75, .Height = bmp.Height * 0.75}
            End Using
        End Function
    End Class

    ''' <summary>A picture of an image; Width and Height are in points.</summary>
    Public Class Picture
        Private ReadOnly _image As Image

        Public Property Width As Double
        Public Property Height As Double

        Friend Sub New(image As Image)
            _image = image
        End Sub

        ''' <summary>The inline drawing (1 point = 12700 EMU).</summary>
        Friend Function ToDrawing() As W.Drawing
            Dim cx As Long = CLng(Width * 12700), cy As Long = CLng(Height * 12700)
            Dim id As UInteger = _image.Document.NextId()
            Dim name As String = "Picture " & id
            Dim pict As New PIC.Picture(
                New PIC.NonVisualPictureProperties(
                    New PIC.NonVisualDrawingProperties With {.Id = 0UI, .Name = name},
                    New PIC.NonVisualPictureDrawingProperties()),
                New PIC.BlipFill(New A.Blip With {.Embed = _image.Id}, New A.Stretch(New A.FillRectangle())),
                New PIC.ShapeProperties(
                    New A.Transform2D(New A.Offset With {.X = 0L, .Y = 0L}, New A.Extents With {.Cx = cx, .Cy = cy}),
                    New A.PresetGeometry(New A.AdjustValueList()) With {.Preset = A.ShapeTypeValues.Rectangle}))
            Return New W.Drawing(New WP.Inline(
                New WP.Extent With {.Cx = cx, .Cy = cy},
                New WP.EffectExtent With {.LeftEdge = 0L, .TopEdge = 0L, .RightEdge = 0L, .BottomEdge = 0L},
                New WP.DocProperties With {.Id = id, .Name = name},
                New WP.NonVisualGraphicFrameDrawingProperties(New A.GraphicFrameLocks With {.NoChangeAspect = True}),
                New A.Graphic(New A.GraphicData(pict) With {.Uri = "http://schemas.openxmlformats.org/drawingml/2006/picture"})) With {
                    .DistanceFromTop = 0UI, .DistanceFromBottom = 0UI, .DistanceFromLeft = 0UI, .DistanceFromRight = 0UI})
        End Function
    End Class

End Namespace
