' Draws the repeated page furniture of a PDF report with iTextSharp. The constructor takes a
' Document and PdfWriter made elsewhere, sets the margins and registers a PDFevent on the writer.
' That event then draws a logo header, an optional repeated table and a "Page x of y" footer on
' each page. PDFevent shares state across its callbacks: OnOpenDocument creates the direct content
' and a 50 by 50 template, setHeader places that template on every page, and OnCloseDocument
' writes the page total into it, so the event has to be registered before the document is opened.
' Two helpers test text for Arabic script and find a value's position in an index array.
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.IO
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel
Public Class clsReport
    Private ReportTitle As String
    Private Rows As Integer
    Private Columns As Integer
    Private Widths As Single()
    Private TemplateCellsIndexes As Integer()
    Private TemplateCellsIndexesControls As String()
    Private topMargin As Single
    Private rightMargin As Single
    Private bottomMargin As Single
    Private leftMargin As Single
    Private StartGridViewColumnIndex As Integer
    Dim pdfpTable As PdfPTable
    Private pdfDoc As Document
    Private pWriter As PdfWriter
    ''' <summary>
    ''' Although writer and pdfDoc are optional, both are used below, so both must be supplied, and
    ''' this must run before pdfDoc.Open so the event receives OnOpenDocument. Fonts and images are
    ''' read from Font and Images folders beside the executable, and CreateFont throws if a file is
    ''' missing.
    ''' </summary>
    Public Sub New(ByVal repTitle As String,
                   ByVal row As Integer,
                   ByVal col As Integer,
                   ByVal width As Single(),
                   ByVal templateCellsIndex As Integer(),
                   ByVal TemplateCellsIndexesControl As String(),
                   Optional ByVal lmargin As Single = 2,
                   Optional ByVal rMargin As Single = 2,
                   Optional ByVal tMargin As Single = 50,
                   Optional ByVal bMargin As Single = 15,
                   Optional ByVal startGVColumnIndex As Integer = 0,
                   Optional ByVal pdfTable As PdfPTable = Nothing,
                   Optional ByRef pdfDoc As Document = Nothing,
                   Optional writer As PdfWriter = Nothing)
        ReportTitle = repTitle
        Rows = row
        Columns = col
        Widths = width
        TemplateCellsIndexes = templateCellsIndex
        TemplateCellsIndexesControls = TemplateCellsIndexesControl
        leftMargin = lmargin
        rightMargin = rMargin
        topMargin = tMargin
        bottomMargin = bMargin
        StartGridViewColumnIndex = startGVColumnIndex
        pdfpTable = pdfTable
        Me.pdfDoc = pdfDoc
        pWriter = writer
        Dim fontpath As String
        fontpath = Path.GetDirectoryName(Application.ExecutablePath)
        Dim bf As BaseFont
        bf = BaseFont.CreateFont(fontpath + "/Font/Times.TTF", BaseFont.IDENTITY_H, True)
        ' Asks the PDF viewer to open with the bookmarks panel visible.
        pWriter.ViewerPreferences = PdfWriter.PageModeUseOutlines
        Dim pdfEvent As New PDFevent()
        ' The event gets the settings it needs here because iText calls it later, once per page,
        ' with no reference back to this object.
        With pdfEvent
            .ReportTitle = ReportTitle
            .StartColumnIndex = StartGridViewColumnIndex
            .cols = Columns
            .wdths = Widths
            .pdfTable = pdfpTable
            .MarginTop = topMargin
        End With
        pWriter.PageEvent = pdfEvent
        ' The order is left, right, top, bottom; with the defaults the body starts 50 points below
        ' the top edge and stops 15 above the bottom, above the footer drawn at y = 10.
        pdfDoc.SetMargins(leftMargin, rightMargin, topMargin, bottomMargin)
    End Sub
    ''' <summary>
    ''' True as soon as one character falls in the listed Arabic blocks: "Box 12" and an empty
    ''' string give False, a single Arabic letter anywhere gives True, and Nothing makes IsMatch
    ''' throw.
    ''' </summary>
    Public Shared Function HasArabicCharacters(ByVal [text] As String) As Boolean

        Dim regex As New Regex("[\u0600-\u06ff]|[\u0750-\u077f]|[\ufb50-\ufc3f]|[\ufe70-\ufefc]")
        Return regex.IsMatch([text])

    End Function
    Public Class PDFevent
        Inherits PdfPageEventHelper

        ''' <summary>
        ''' Both stay Nothing until OnOpenDocument runs; setHeader and OnCloseDocument dereference
        ''' them.
        ''' </summary>
        Private cb As PdfContentByte
        Private Template As PdfTemplate
        Private _headerText As String
        Private _ReportTitle As String
        Private _ManifestNo As Integer
        Private _StartColumnIndex As Integer
        Private _Image As Image
        Private _cols As Integer
        Private _wdths As Single()
        Private _pdfTable As PdfPTable
        Private _MarginTop As Single

        Public Property pdfTable() As PdfPTable
            Get
                Return _pdfTable
            End Get
            Set(ByVal Value As PdfPTable)
                _pdfTable = Value
            End Set
        End Property
        Public Property wdths() As Single()
            Get
                Return _wdths
            End Get
            Set(ByVal Value As Single())
                _wdths = Value
            End Set
        End Property
        Public Property cols() As Integer
            Get
                Return _cols
            End Get
            Set(ByVal Value As Integer)
                _cols = Value
            End Set
        End Property
        Public Property StartColumnIndex() As Integer
            Get
                Return _StartColumnIndex
            End Get
            Set(ByVal Value As Integer)
                _StartColumnIndex = Value
            End Set
        End Property
        Public Property ReportTitle() As String
            Get
                Return _ReportTitle
            End Get
            Set(ByVal Value As String)
                _ReportTitle = Value
            End Set
        End Property
        Public Property HeaderText() As String
            Get
                Return _headerText
            End Get
            Set(ByVal Value As String)
                _headerText = Value
            End Set
        End Property
        Public Property ManifestNo() As Integer
            Get
                Return _ManifestNo
            End Get
            Set(ByVal Value As Integer)
                _ManifestNo = Value
            End Set
        End Property

        Public Property MarginTop() As Single
            Get
                Return _MarginTop
            End Get
            Set(ByVal Value As Single)
                _MarginTop = Value
            End Set
        End Property


        ''' <summary>
        ''' iText calls this after each page's content is laid out, so the header and footer are
        ''' drawn once per page.
        ''' </summary>
        Public Overrides Sub OnEndPage(ByVal writer As PdfWriter, ByVal document As Document)
            'call function to set header
            Me.setHeader(writer, document)
        End Sub


        Sub setHeader(ByVal writer As PdfWriter, ByVal document As Document)
            Dim fontpath As String
            fontpath = Path.GetDirectoryName(Application.ExecutablePath)
            Dim bf As BaseFont = BaseFont.CreateFont(fontpath + "/Font/TAHOMA.TTF", BaseFont.IDENTITY_H, True)
            Dim headerFont As Font = New Font(bf, 13, Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
            Dim rect As iTextSharp.text.Rectangle = document.PageSize
            Dim headerTable As PdfPTable = New PdfPTable(5)
            headerTable.TotalWidth = rect.Width - 10
            Dim imagePath As String = fontpath + "/Images/ZENVARELLogo.png"
            Dim img As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(imagePath)
            img.Alignment = iTextSharp.text.Image.ALIGN_LEFT
            'resize image
            img.ScaleAbsolute(110.322F, 47.0967F)
            ' Page x of y at the foot of the page: y is the template that OnCloseDocument fills
            ' with the total once it is known.
            Dim footerFont As BaseFont = BaseFont.CreateFont(fontpath + "/Font/Times.TTF", BaseFont.IDENTITY_H, True)
            cb.BeginText()
            cb.SetFontAndSize(footerFont, 10)
            ' Right alignment makes "Page n of" end exactly at the page's horizontal centre, 10
            ' points above the bottom edge.
            cb.ShowTextAligned(Element.ALIGN_RIGHT, "Page " & writer.PageNumber & " of", rect.Width / 2, 10, 0)
            cb.EndText()
            ' The template origin is 17 points left of centre and OnCloseDocument writes at x = 20
            ' inside it, so the total starts 3 points right of "of"; on a 595-point wide page that
            ' is x = 300.5.
            cb.AddTemplate(Template, rect.Width / 2 - 17, 10)
            ' While ManifestNo is 0 the title cell is empty; the constructor never sets it.
            ' For example, 125 gives "Manifest No [125]".
            Dim reportTitleCell As PdfPCell = New PdfPCell(New Paragraph(New Phrase(10,
                                                    IIf(ManifestNo = 0, "", "Manifest No [" & ManifestNo & "]"), headerFont)))

            ' NO_BORDER clears every side, then setting BorderWidthBottom turns the bottom side
            ' back on, leaving one underline; swapping these steps would lose the line.
            reportTitleCell.Border = iTextSharp.text.Rectangle.NO_BORDER
            reportTitleCell.Colspan = 3
            reportTitleCell.Padding = 10
            reportTitleCell.BorderWidthBottom = 0.5
            reportTitleCell.HorizontalAlignment = Element.ALIGN_CENTER
            reportTitleCell.VerticalAlignment = Element.ALIGN_BOTTOM
            'logo
            Dim imgCell = New PdfPCell(img, True)
            imgCell.HorizontalAlignment = Element.ALIGN_LEFT
            imgCell.Border = iTextSharp.text.Rectangle.NO_BORDER
            imgCell.FixedHeight = 80
            imgCell.Padding = 10
            imgCell.BorderWidthBottom = 0.5
            imgCell.Colspan = 3
            headerTable.AddCell(imgCell)
            headerTable.AddCell(reportTitleCell)

            ' Rows 0 to -1 means all rows, with the table's top-left corner at the left edge, 10
            ' points below the page top.
            headerTable.WriteSelectedRows(0, -1, 0, rect.Height - 10, writer.DirectContent)
            ' A supplied table is redrawn on every page, 100 points below the top and 10 in from
            ' the left, with 10-point gaps either side, so it repeats like column headings.
            If pdfTable IsNot Nothing Then
                pdfTable.TotalWidth = rect.Width - 20


                pdfTable.WriteSelectedRows(0, -1, 10, rect.Height - 100,
                                       writer.DirectContent)
            End If
        End Sub
        Public Overrides Sub OnOpenDocument(ByVal writer As PdfWriter, ByVal document As Document)
            cb = writer.DirectContent
            Template = cb.CreateTemplate(50, 50)
        End Sub
        ''' <summary>
        ''' The writer has already moved past the last page, so PageNumber - 1 is the total: after
        ''' three pages PageNumber is 4 and "3" is written. Every page shows this value because each
        ''' page references this one template.
        ''' </summary>
        Public Overrides Sub OnCloseDocument(writer As PdfWriter, document As Document)
            MyBase.OnCloseDocument(writer, document)
            Dim fontpath As String
            fontpath = Path.GetDirectoryName(Application.ExecutablePath)
            Dim bf As BaseFont
            bf = BaseFont.CreateFont(fontpath + "/Font/Times.TTF", BaseFont.IDENTITY_H, True)
            Template.BeginText()
            Template.SetFontAndSize(bf, 10)
            Template.SetTextMatrix(20, 0)
            Template.ShowText((writer.PageNumber - 1) & "")
            Template.EndText()
        End Sub
    End Class
    Public Sub getReportFooter(ByRef pdfDoc As Document)

    End Sub
    ''' <summary>
    ''' Returns the position of the first entry equal to column, or -1: for {2, 5, 7}, column 5
    ''' gives 1 and column 4 gives -1. The parameter hides the field of the same name.
    ''' </summary>
    Function checkTemplateCellIndex(ByVal column As Integer, ByVal TemplateCellsIndexes As Integer()) As Integer
        Dim found As Integer = -1
        Dim i As Integer = 0
        For Each CellIndex As Integer In TemplateCellsIndexes
            If CellIndex = column Then
                found = i
                Return found
            End If
            i += 1
        Next
        Return found
    End Function
End Class
