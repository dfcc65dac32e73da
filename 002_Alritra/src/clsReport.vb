' Builds the page furniture for iTextSharp PDF reports. The clsReport constructor stores layout
' settings and passes the title, column data and an optional content table to a nested PDFevent.
' It registers that event as the writer's page event and applies the margins to the document. The
' writer then drives PDFevent: OnOpenDocument creates the shared content byte and a page-count
' template, OnEndPage draws the header, the "Page n of" footer and the content table on each page,
' and OnCloseDocument writes the final page total into the template so every page shows it.
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Public Class clsReport

    Private ReportTitle As String
    Private Rows, Columns As Integer
    Private Widths() As Single
    Private TemplateCellsIndexes() As Integer
    Private TemplateCellsIndexesControls() As String
    Private topMargin, rightMargin, bottomMargin, leftMargin As Single

    Private StartGridViewColumnIndex As Integer

    Private pdfpTable As PdfPTable
    Private pdfDoc As Document
    Private pWriter As iTextSharp.text.pdf.PdfWriter

    ''' <summary>
    ''' Callers must pass writer and pdfDoc even though they are Optional, because both are used
    ''' directly below. The event has to be registered before the document is opened, since
    ''' OnOpenDocument is what creates the content byte and template that every OnEndPage draws
    ''' with.
    ''' </summary>
    Public Sub New(ByVal repTitle As String, row As Integer, col As Integer, ByVal width() As Single, ByVal templateCellsIndex() As Integer, ByVal TemplateCellsIndexesControl() As String, Optional ByVal lmargin As Single = 2, Optional ByVal rMargin As Single = 2, Optional ByVal tMargin As Single = 50, Optional ByVal bMargin As Single = 15, Optional ByVal startGVColumnIndex As Integer = 0, Optional ByVal pdfTable As PdfPTable = Nothing, Optional ByRef pdfDoc As Document = Nothing, Optional writer As PdfWriter = Nothing)

        Me.ReportTitle = repTitle
        Me.Rows = row
        Me.Columns = col
        Me.Widths = width
        Me.TemplateCellsIndexes = templateCellsIndex
        Me.TemplateCellsIndexesControls = TemplateCellsIndexesControl
        Me.leftMargin = lmargin
        Me.rightMargin = rMargin
        Me.topMargin = tMargin
        Me.bottomMargin = bMargin
        Me.StartGridViewColumnIndex = startGVColumnIndex
        Me.pdfpTable = pdfTable
        Me.pdfDoc = pdfDoc
        Me.pWriter = writer

        'set font for arabic strings
        Dim appStartPath As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        ' IDENTITY_H with embedding lets the font render any Unicode glyph it contains, Arabic
        ' included. The file is looked up beside the executable, so a missing Font folder makes
        ' this call throw.
        Dim bf As BaseFont = BaseFont.CreateFont(appStartPath + "/Font/Times.TTF", BaseFont.IDENTITY_H, True)

        'events to add header and footer to all pages of PDF
        Me.pWriter.ViewerPreferences = 128
        ' The event gets the title, start column, column count, widths, content table and top
        ' margin. The widths array and the table are reference types, so the event shares them
        ' with the caller rather than holding its own copies.
        Dim reports As New PDFevent()
        reports.ReportTitle = Me.ReportTitle
        reports.StartColumnIndex = Me.StartGridViewColumnIndex
        reports.cols = Me.Columns
        reports.wdths = Me.Widths
        reports.pdfTable = Me.pdfpTable
        reports.MarginTop = topMargin

        Me.pWriter.PageEvent = reports
        ' This uses the ByRef parameter, which is the same document that was stored in the field
        ' above.
        pdfDoc.SetMargins(leftMargin, rightMargin, topMargin, bottomMargin)
    End Sub

    ''' <summary>
    ''' Returns True when at least one character falls in any of the four Arabic code point ranges
    ''' in the pattern. For example, "Total 5" gives False and a single Arabic letter anywhere gives
    ''' True. An empty string gives False, and Nothing makes Regex.IsMatch throw.
    ''' </summary>
    Public Shared Function HasArabicCharacters(ByVal text As String) As Boolean
        '/[\u0600-\u06ff]|[\u0750-\u077f]|[\ufb50-\ufc3f]|[\ufe70-\ufefc]/
        Dim pattern As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("[\u0600-\u06ff]|[\u0750-\u077f]|[\ufb50-\ufc3f]|[\ufe70-\ufefc]")
        Return pattern.IsMatch(text)


    End Function

    Public Sub getReportFooter(ByRef pdfDoc As Document)

    End Sub

    ''' <summary>
    ''' Linear search that returns the zero-based position of the first entry equal to column, or -1
    ''' if there is none. For example, column 4 with {2, 4, 7} returns 1, and duplicates resolve to
    ''' the first match. The parameter hides the field of the same name, so the array must always be
    ''' passed in.
    ''' </summary>
    Public Function checkTemplateCellIndex(ByVal column As Integer, ByVal TemplateCellsIndexes() As Integer) As Integer

        Dim index As Integer = -1
        Dim counter As Integer = 0
        For Each ci As Integer In TemplateCellsIndexes
            If ci = column Then
                index = counter
                Exit For
            End If
            counter += 1
        Next

        Return index
    End Function

    ''' <summary>
    ''' The writer calls these overrides as pages are produced. cb and template are assigned only in
    ''' OnOpenDocument, so this handler depends on being attached before the document opens.
    ''' </summary>
    Public Class PDFevent
        Inherits PdfPageEventHelper

        'fields
        Private cb As PdfContentByte
        ''' <summary>
        ''' A placeholder that is stamped on every page but filled only at close, which is how each
        ''' page can show the final total.
        ''' </summary>
        Private template As PdfTemplate

        Private _headerText As String

        Private _ReportTitle As String
        ''' <summary>
        ''' Zero means no manifest, and the header text cell is then left empty.
        ''' </summary>
        Private _ManifestNo As Integer
        Private _StartColumnIndex As Integer
        Private _Image As Image

        Private _cols As Integer
        Private _wdths() As Single

        Private _pdfTable As PdfPTable

        Private _MarginTop As Single

        Public Property pdfTable As PdfPTable
            Get
                Return _pdfTable
            End Get
            Set(value As PdfPTable)
                _pdfTable = value
            End Set
        End Property

        Public Property wdths As Single()
            Get
                Return _wdths
            End Get
            Set(value As Single())
                _wdths = value
            End Set
        End Property

        Public Property cols As Integer
            Get
                Return _cols
            End Get
            Set(value As Integer)
                _cols = value
            End Set
        End Property

        Public Property StartColumnIndex As Integer
            Get
                Return _StartColumnIndex
            End Get
            Set(value As Integer)
                _StartColumnIndex = value
            End Set
        End Property

        'properties
        Public Property ReportTitle As String
            Get
                Return _ReportTitle
            End Get
            Set(value As String)
                _ReportTitle = value
            End Set
        End Property

        Public Property HeaderText As String
            Get
                Return _headerText
            End Get
            Set(value As String)
                _headerText = value
            End Set
        End Property

        Public Property ManifestNo As Integer
            Get
                Return _ManifestNo
            End Get
            Set(value As Integer)
                _ManifestNo = value
            End Set
        End Property

        Public Property MarginTop As Single
            Get
                Return _MarginTop
            End Get
            Set(value As Single)
                _MarginTop = value
            End Set
        End Property

        ''' <summary>
        ''' This runs after each page's content, so the header, footer and table are drawn on every
        ''' page, including the last one.
        ''' </summary>
        Public Overrides Sub OnEndPage(ByVal writer As PdfWriter, ByVal document As Document)
            setHeader(writer, document)
        End Sub


        Public Sub setHeader(ByVal writer As PdfWriter, ByVal document As Document)

            Dim appStartPath As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)

            Dim bf As BaseFont = BaseFont.CreateFont(appStartPath + "/Font/TAHOMA.TTF", BaseFont.IDENTITY_H, True)
            Dim headerFont As Font = New Font(bf, 13, Font.NORMAL, BaseColor.BLACK)

            Dim pageSize As Rectangle = document.PageSize

            ' TotalWidth must be set before WriteSelectedRows, because absolute positioning needs
            ' a known width. Here it is the page width less 10, for example 585pt on a 595pt page.
            Dim headerTable = New PdfPTable(5)
            'Header width
            headerTable.TotalWidth = pageSize.Width - 10

            'ZENVAREL Logo
            Dim logoPath As String = appStartPath + "/Images/ZENVARELLogo.png"
            Dim logo As Image = Image.GetInstance(logoPath)
            logo.Alignment = Element.ALIGN_LEFT
            ' The logo gets a fixed size in points regardless of its source pixels. The cell below
            ' is then built with fit set to True, so it scales the logo further to fit.
            logo.ScaleAbsolute(110.322, 47.0967)

            ' Page x of y at the foot of the page: y is the template that OnCloseDocument fills
            ' with the total once it is known.
            Dim footerFont As BaseFont = BaseFont.CreateFont(appStartPath + "/Font/Times.TTF", BaseFont.IDENTITY_H, True)
            cb.BeginText()
            cb.SetFontAndSize(footerFont, 10)
            cb.ShowTextAligned(Element.ALIGN_RIGHT, "Page " & writer.PageNumber & " of", pageSize.Width / 2, 10, 0)
            cb.EndText()
            ' "Page n of" is right-aligned to end at the page centre, 10pt above the bottom edge.
            ' The template sits 17pt left of centre and its text starts at x=20 inside it, so the
            ' total begins 3pt right of centre, for example at 300.5 on a 595pt page.
            cb.AddTemplate(template, pageSize.Width / 2 - 17, 10)

            'Add the Header text
            Dim masterHeaderText As New PdfPCell(New Paragraph(New iTextSharp.text.Phrase(10, CStr(IIf(ManifestNo = 0, "", "Manifest No [" & ManifestNo & "]")), headerFont)))
            masterHeaderText.Border = Rectangle.NO_BORDER
            masterHeaderText.Colspan = 3
            masterHeaderText.Padding = 10
            ' Set after Border = NO_BORDER on purpose: in iText a positive side width turns that
            ' side back on, which leaves only a 0.5pt bottom rule. Reversing the two lines loses the
            ' rule.
            masterHeaderText.BorderWidthBottom = 0.5
            masterHeaderText.HorizontalAlignment = Element.ALIGN_CENTER
            masterHeaderText.VerticalAlignment = Element.ALIGN_BOTTOM

            'Add the Header Logo cell
            Dim logoCell As New PdfPCell(logo, True)
            logoCell.HorizontalAlignment = Element.ALIGN_LEFT
            logoCell.Border = Rectangle.NO_BORDER
            ' An 80pt row height with 10pt padding on each side leaves 60pt of height for the
            ' fitted logo.
            logoCell.FixedHeight = 80

            logoCell.Padding = 10

            ' Same order as the text cell: Border = NO_BORDER first, then the bottom width brings
            ' back the bottom rule.
            logoCell.BorderWidthBottom = 0.5
            logoCell.Colspan = 3

            'adding header into table 
            headerTable.AddCell(logoCell)

            headerTable.AddCell(masterHeaderText)

            'writing header
            headerTable.WriteSelectedRows(0, -1, 0, pageSize.Height - 10, writer.DirectContent)


            ' The header is drawn with its top 10pt below the page top. The content table, when
            ' set, is drawn 10pt from the left with its top at Height - 100 and all of its rows
            ' included, so the same table is repeated on every page.
            If Not (pdfTable Is Nothing) Then
                'writing contents if exists
                pdfTable.TotalWidth = pageSize.Width - 20
                pdfTable.WriteSelectedRows(0, -1, 10, pageSize.Height - 100, writer.DirectContent)
            End If

        End Sub

        'override document open and close events to add Page x of y functionality
        Public Overrides Sub OnOpenDocument(ByVal writer As PdfWriter, ByVal document As Document)
            'initializing 
            cb = writer.DirectContent
            ' Created once from the direct content and shared by all pages. It is 50 by 50 points,
            ' which is room for the total's digits.
            template = cb.CreateTemplate(50, 50)
        End Sub

        Public Overrides Sub OnCloseDocument(ByVal writer As PdfWriter, ByVal document As Document)
            MyBase.OnCloseDocument(writer, document)
            'puting Page x of y line
            Dim appStartPath As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            Dim bf As BaseFont = BaseFont.CreateFont(appStartPath + "/Font/Times.TTF", BaseFont.IDENTITY_H, True)

            template.BeginText()
            template.SetFontAndSize(bf, 10)
            template.SetTextMatrix(20, 0)
            ' At close the writer's page number is one past the last page written, so it is
            ' reduced by one. For example, after four pages every page shows "Page n of 4". The x
            ' of 20 matches the 17pt offset used in setHeader.
            template.ShowText(CStr(writer.PageNumber - 1))
            template.EndText()

        End Sub

    End Class

End Class
