' Builds a printable label document for one parcel of the offline manifest and sends it to the
' printer. PrintBarcodeOffline first applies the stored printer setting, then finds the parcel in
' OfflineManifestDetailsList by its barcode and prepares the payment, invoice and route text. It
' then lays out one table per label page in a DocX file under C:/Labels. Normal labels come first,
' followed by controlled-item labels when IsControlled is set and return labels when IsRefund is
' set. A settings row with ID 7 switches between a six-row layout and a taller eight-row layout,
' and the saved file is handed to PrintWordDocument.
Imports System.ServiceModel
Imports System.IO
Imports Xceed.Words.NET
Imports Xceed.Document.NET

Imports System.Drawing.Printing
Imports Zen.Barcode
Imports Newtonsoft.Json


Partial Public Class frmManifestEntry
    Inherits System.Windows.Forms.Form

#Region "Print Label"

    ''' <summary>
    ''' Returns nothing. The result is a label file on disk, a print request, or a message box, and
    ''' every failure inside is caught here rather than passed to the caller.
    ''' </summary>
    Private Sub PrintBarcodeOffline(Barcode As String)
        Try
            ' Only the first printer-settings row is used, and its pValue goes to
            ' SetDefaultPrinter. An empty settings table makes the index throw, which lands in the
            ' catch below.
            Dim PrinterSettings = New DAL2TableAdapters.PrinterSettingsTableAdapter().GetData
            SetDefaultPrinter(PrinterSettings(0).pValue)
        Catch ex As Exception
            ' Leaving here stops the method before any folder or file is created.
            MessageBox.Show("تأكد من اعدادات الطابعة و اختيار طابعة متصلة بالجهاز")
            Exit Sub
        End Try

        Try
            ' The prefix ends with a colon so that the piece count can be joined to it directly.
            ' It is trimmed again when it is used.
            Dim PiecesText As String = "طرد:"
            Dim ManifestNo As String = ""
            Dim CustomerName As String = ""
            Dim InvoiceNo As String = ""
            Dim PaymentText As String = ""
            ' Because obj is declared As Object, every member read below is late-bound. The flags
            ' read through Boolean.Parse must therefore convert to the text True or False.
            Dim obj As Object = Nothing
            ' The loop has no Exit For, so when barcodes repeat, the last match wins. When nothing
            ' matches, obj stays Nothing and the first member access below throws into the outer
            ' handler.
            For Each item In OfflineManifestDetailsList
                If item.Barcode = Barcode Then obj = item
            Next

            ' A cheque takes precedence over cash, and at most one payment line is produced.
            ' PaymentText is still empty here, so the first branch of each inner If is the one
            ' that runs.
            If Boolean.Parse(obj.IsCheque) Then
                If PaymentText.Trim.Length = 0 Then
                    ' The "#.###" format drops trailing zeros and rounds to three decimals. For
                    ' example, a ChequeAmount of "1250.50" gives 1250.5 and 12.34567 gives 12.346,
                    ' followed by " - " and the cheque date's text.
                    PaymentText = "شيك:" + (Double.Parse(obj.ChequeAmount)).ToString("#.###") + " - " + obj.ChequeDate.ToString
                Else
                    PaymentText += ",شيك:" + (Double.Parse(obj.ChequeAmount)).ToString("#.###") + " - " + obj.ChequeDate.ToString
                End If
            ElseIf Boolean.Parse(obj.IsCash) Then
                If PaymentText.Trim.Length = 0 Then
                    PaymentText = "كاش:" + (Double.Parse(obj.CashAmount)).ToString("#.###")
                Else
                    PaymentText += ",كاش:" + (Double.Parse(obj.CashAmount)).ToString("#.###")
                End If
            End If
            CustomerName = obj.CustomerName
            ' InvoiceNo starts empty, so this append amounts to a plain assignment of the invoice
            ' number's text.
            InvoiceNo += obj.InvoiceNo.ToString

            ' This fallback text stays when no route row exists or when the lookup throws.
            Dim RouteTxt As String = "R: غير متوفر"
            Try
                ' The route is looked up by the parcel's CustomerIDInClient, and only the first
                ' row returned is used. Any exception is swallowed so that a failed lookup never
                ' stops the label from printing.
                Dim customerRoute = New DAL2TableAdapters.CustomerRoutesTableAdapter().GetDataBy_CustomerIDinClient(obj.CustomerIDInClient)
                If customerRoute.Rows.Count > 0 Then
                    RouteTxt = "R: " & customerRoute(0).RouteID.ToString() & " " & customerRoute(0).Name
                End If

            Catch ex As Exception

            End Try


            ' The barcode image is produced once, and every label page below re-adds this same
            ' file as a picture.
            Dim imagePath = getBarcode(obj.Barcode.ToString())
            Dim BarCodeNo As String = obj.Barcode.ToString()
            ' RandomNo is joined to the barcode with no separator. The pair also forms the file
            ' name that the print call rebuilds at the end.
            Dim RandomNo As String = RandomNumber(9999999).ToString()
            ' The random suffix gives reprints of the same barcode a new file name instead of
            ' reusing the earlier one. The document is saved into the Labels folder.
            If Not Directory.Exists("C:/Labels/") Then
                Directory.CreateDirectory("C:/Labels/")
            End If
            ' The document path is fixed here. The same expression is repeated for
            ' PrintWordDocument, so the two must stay identical.
            Dim DocumentX As DocX = DocX.Create("C:/Labels/Label_" & BarCodeNo + RandomNo + ".doc", DocumentTypes.Document)
            DocumentX.PageLayout.Orientation = Orientation.Portrait
            ' The setting with ID 7 is queried twice. Its sValue is converted to Boolean by VB's
            ' conversion rules, and when no row exists the 0 fallback gives False.
            Dim RouteAppear As Boolean = If(New DAL2TableAdapters.SettingsTableAdapter().GetDataBy_ID(7).Rows.Count > 0, New DAL2TableAdapters.SettingsTableAdapter().GetDataBy_ID(7)(0).sValue, 0)

            If RouteAppear Then
                ' The route layout uses a wider and taller page than the other branch, to hold the
                ' two extra rows for route and notes.
                DocumentX.MarginTop = 2.88
                DocumentX.MarginBottom = 0
                DocumentX.MarginLeft = 15.12
                DocumentX.MarginRight = 3.6
                DocumentX.PageWidth = 180
                DocumentX.PageHeight = 155
            Else
                DocumentX.MarginTop = 2.16
                DocumentX.MarginBottom = 0
                DocumentX.MarginLeft = 10.08
                DocumentX.MarginRight = 3.6
                DocumentX.PageWidth = 170.07
                DocumentX.PageHeight = 113.3
            End If

            ' The table size must match RouteAppear, because rows 6 and 7 are written only in the
            ' eight-row case.
            Dim t As Table
            If RouteAppear Then
                t = DocumentX.InsertTable(8, 2)
            Else
                t = DocumentX.InsertTable(6, 2)
            End If
            ' ColumnWidth autofit lets the narrow header cell keep the width of 50 set in the
            ' loop.
            t.AutoFit = Xceed.Document.NET.AutoFit.ColumnWidth
            Dim PiecesNum As Integer = 1

            ' This transparent border hides cell edges. The visible rules are drawn with separate
            ' black borders wherever a line should show.
            Dim border = New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Transparent)

            ' The number of pages is Pieces plus ExtraBarcode. For example, with Pieces 3 and
            ' ExtraBarcode 2, the loop makes five label pages.
            For piece = 1 To CInt(obj.Pieces) + ExtraBarcode
                ' Each pass fills the table created for it: either the first one above, or the one
                ' added at the end of the previous pass.
                t.Rows(0).Cells(0).Paragraphs(0).Append("ZENVAREL").Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                t.Rows(0).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(0).Cells(0).Paragraphs(0).Alignment = Alignment.center
                t.Rows(0).Cells(0).MarginLeft = 5
                t.Rows(0).Cells(0).Width = 50

                t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Left, border)

                t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Top, border)
                ' A black right edge separates the header cell from the client-name cell, and a
                ' heavier black bottom rule divides the top row from the rest of the label.
                t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Right, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                ' The client name comes from the form's txtClientName box rather than from the
                ' manifest item. The cell is set right-to-left.
                t.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.left
                t.Rows(0).Cells(1).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(0).Cells(1).SetDirection(Direction.RightToLeft)
                t.Rows(0).Cells(1).MarginRight = 5
                t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Top, border)
                t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Right, border)
                t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Left, border)
                t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                ' Merging leaves the second cell's paragraph inside the merged cell. Removing the
                ' last paragraph keeps a single paragraph, so Paragraphs(0) receives the text.
                t.Rows(1).MergeCells(0, 1)
                t.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                ' The customer name row is bold and centred, with the heaviest (size six) top rule
                ' on the label.
                t.Rows(1).Cells(0).Paragraphs(0).Append(CustomerName).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                t.Rows(1).Cells(0).SetDirection(Direction.RightToLeft)
                t.Rows(1).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(1).Cells(0).Paragraphs(0).Bold()

                t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Right, border)
                t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Left, border)
                t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Top, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.six, 1, Color.Black))

                ' The page counter stops at Pieces so that extra copies never show a number above
                ' the total. With Pieces 3 and ExtraBarcode 2, the five pages read 3/1, 3/2, 3/3,
                ' 3/3 and 3/3.
                If piece >= CInt(obj.Pieces) Then
                    PiecesNum = CInt(obj.Pieces)
                Else
                    PiecesNum = piece
                End If

                t.Rows(2).MergeCells(0, 1)
                t.Rows(2).Cells(0).Paragraphs.Last.Remove(False)
                ' The text is the prefix, then Pieces, a slash and PiecesNum, so the total comes
                ' before the page number. The next Append adds a dash and the invoice number in
                ' the same paragraph.
                t.Rows(2).Cells(0).Paragraphs(0).Append(PiecesText.Trim + obj.Pieces.ToString() + "/" & PiecesNum).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Alignment.center
                t.Rows(2).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(2).Cells(0).Paragraphs(0).Bold()
                t.Rows(2).Cells(0).Paragraphs(0).Append(" - " + InvoiceNo.ToString.Trim()).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Alignment.center
                t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Right, border)
                t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Left, border)
                t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Top, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))
                ' AddImage registers the barcode file again on every pass. The picture is resized
                ' to 110 by 15 to fit the label width.
                Dim img = DocumentX.AddImage(imagePath)
                Dim pic = img.CreatePicture()
                pic.Width = 110
                pic.Height = 15
                t.Rows(3).MergeCells(0, 1)
                t.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                t.Rows(3).Cells(0).Paragraphs(0).AppendPicture(pic).Alignment = Alignment.center
                t.Rows(3).Cells(0).SetBorder(TableCellBorderType.Right, border)
                t.Rows(3).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                t.Rows(3).Cells(0).SetBorder(TableCellBorderType.Left, border)
                t.Rows(3).Cells(0).SetBorder(TableCellBorderType.Top, border)
                t.Rows(4).MergeCells(0, 1)
                t.Rows(4).Cells(0).Paragraphs.Last.Remove(False)
                ' The plain barcode text under the image uses the slightly smaller size 9.
                t.Rows(4).Cells(0).Paragraphs(0).Append(BarCodeNo).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(9).Alignment = Alignment.center

                t.Rows(4).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Right, border)
                t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Left, border)
                t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Top, border)

                t.Rows(5).MergeCells(0, 1)
                t.Rows(5).Cells(0).Paragraphs.Last.Remove(False)
                ' The payment row is empty when the parcel is neither cheque nor cash.
                t.Rows(5).Cells(0).Paragraphs(0).Append(PaymentText.Trim()).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                t.Rows(5).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(5).Cells(0).SetBorder(TableCellBorderType.Right, border)
                t.Rows(5).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                t.Rows(5).Cells(0).SetBorder(TableCellBorderType.Left, border)
                t.Rows(5).Cells(0).SetBorder(TableCellBorderType.Top, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))

                ' The route and notes rows exist only in the eight-row table, so they are filled
                ' only under the same flag.
                If RouteAppear Then
                    t.Rows(6).MergeCells(0, 1)
                    t.Rows(6).Cells(0).Paragraphs.Last.Remove(False)
                    t.Rows(6).Cells(0).Paragraphs(0).Append(RouteTxt).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                    t.Rows(6).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(6).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t.Rows(6).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t.Rows(6).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t.Rows(6).Cells(0).SetBorder(TableCellBorderType.Top, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))

                    t.Rows(7).MergeCells(0, 1)
                    t.Rows(7).Cells(0).Paragraphs.Last.Remove(False)
                    ' Notes are taken from the manifest item and set right-to-left at paragraph
                    ' level.
                    t.Rows(7).Cells(0).Paragraphs(0).Append(obj.Notes).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                    t.Rows(7).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(7).Cells(0).Paragraphs(0).Direction = Direction.RightToLeft
                    t.Rows(7).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t.Rows(7).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t.Rows(7).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t.Rows(7).Cells(0).SetBorder(TableCellBorderType.Top, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                End If

                ' A new page and table are added only between labels, never after the last one.
                ' This keeps the document from ending on an empty page. The row count here must
                ' match the RouteAppear check at the top so that rows 6 and 7 exist when they are
                ' filled.
                If piece < CInt(obj.Pieces) + ExtraBarcode Then
                    ' The break is placed before an empty paragraph, and that empty paragraph is
                    ' then removed. This leaves only the break, so the next table starts at the
                    ' top of the new page.
                    DocumentX.InsertParagraph().InsertPageBreakBeforeSelf()
                    DocumentX.Paragraphs.Last.Remove(False)
                    If RouteAppear Then
                        t = DocumentX.InsertTable(8, 2)
                    Else
                        t = DocumentX.InsertTable(6, 2)
                    End If
                    t.AutoFit = Xceed.Document.NET.AutoFit.ColumnWidth
                End If
            Next

            ' Controlled-item labels follow the normal labels in a new section, one page per
            ' piece.
            If Boolean.Parse(obj.IsControlled) Then
                DocumentX.InsertSectionPageBreak(False)
                ' This loop runs Pieces times only, so ExtraBarcode copies are not made for
                ' controlled labels.
                For piece = 1 To CInt(obj.Pieces)
                    Dim tControl As Table
                    If RouteAppear Then
                        tControl = DocumentX.InsertTable(8, 2)
                    Else
                        tControl = DocumentX.InsertTable(6, 2)
                    End If

                    tControl.AutoFit = Xceed.Document.NET.AutoFit.ColumnWidth
                    tControl.Rows(0).Cells(0).Paragraphs(0).Append("ZENVAREL").Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Alignment.center
                    tControl.Rows(0).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    tControl.Rows(0).Cells(0).Paragraphs(0).Alignment = Alignment.center
                    tControl.Rows(0).Cells(0).MarginLeft = 5
                    tControl.Rows(0).Cells(0).Width = 50

                    tControl.Rows(0).Cells(0).SetBorder(TableCellBorderType.Left, border)

                    tControl.Rows(0).Cells(0).SetBorder(TableCellBorderType.Top, border)
                    tControl.Rows(0).Cells(0).SetBorder(TableCellBorderType.Right, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                    tControl.Rows(0).Cells(0).SetBorder(TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                    tControl.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.left
                    tControl.Rows(0).Cells(1).VerticalAlignment = VerticalAlignment.Bottom
                    tControl.Rows(0).Cells(1).SetDirection(Direction.RightToLeft)
                    tControl.Rows(0).Cells(1).MarginRight = 5
                    tControl.Rows(0).Cells(1).SetBorder(TableCellBorderType.Top, border)
                    tControl.Rows(0).Cells(1).SetBorder(TableCellBorderType.Right, border)
                    tControl.Rows(0).Cells(1).SetBorder(TableCellBorderType.Left, border)
                    tControl.Rows(0).Cells(1).SetBorder(TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                    tControl.Rows(1).MergeCells(0, 1)
                    tControl.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                    ' A fixed heading in large bold type replaces the customer name used on normal
                    ' labels.
                    tControl.Rows(1).Cells(0).Paragraphs(0).Append("ادوية مرصدة").Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(18).Alignment = Alignment.center
                    tControl.Rows(1).Cells(0).SetDirection(Direction.RightToLeft)
                    tControl.Rows(1).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    tControl.Rows(1).Cells(0).Paragraphs(0).Bold()

                    tControl.Rows(1).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    tControl.Rows(1).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    tControl.Rows(1).Cells(0).SetBorder(TableCellBorderType.Left, border)

                    ' Row 2 is merged and bordered but left blank, which keeps the barcode at the
                    ' same height as on normal labels.
                    tControl.Rows(2).MergeCells(0, 1)
                    tControl.Rows(2).Cells(0).Paragraphs.Last.Remove(False)
                    tControl.Rows(2).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    tControl.Rows(2).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    tControl.Rows(2).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    tControl.Rows(2).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    Dim img = DocumentX.AddImage(imagePath)
                    Dim pic = img.CreatePicture()
                    pic.Width = 110
                    pic.Height = 15
                    tControl.Rows(3).MergeCells(0, 1)
                    tControl.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                    tControl.Rows(3).Cells(0).Paragraphs(0).AppendPicture(pic).Alignment = Alignment.center
                    tControl.Rows(3).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    tControl.Rows(3).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    tControl.Rows(3).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    tControl.Rows(3).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    tControl.Rows(4).MergeCells(0, 1)
                    tControl.Rows(4).Cells(0).Paragraphs.Last.Remove(False)
                    tControl.Rows(4).Cells(0).Paragraphs(0).Append(BarCodeNo).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center

                    tControl.Rows(4).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    tControl.Rows(4).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    tControl.Rows(4).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    tControl.Rows(4).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    tControl.Rows(4).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    ' Row 5 is merged and bordered with no text, and only rows 0 to 5 receive
                    ' content here.
                    tControl.Rows(5).MergeCells(0, 1)
                    tControl.Rows(5).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    tControl.Rows(5).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    tControl.Rows(5).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    tControl.Rows(5).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    ' Section breaks go between controlled labels only, so nothing follows the
                    ' last one.
                    If piece <> CInt(obj.Pieces) Then DocumentX.InsertSectionPageBreak(False)
                Next
            End If

            ' Return labels always use a 5-row table, whichever layout RouteAppear selects. They
            ' follow on a new page and, like the normal labels, include the ExtraBarcode copies.
            If Boolean.Parse(obj.IsRefund) Then
                DocumentX.InsertParagraph().InsertPageBreakBeforeSelf()
                DocumentX.Paragraphs.Last.Remove(False)

                ' The return labels start on their own page after any earlier labels.
                t = DocumentX.InsertTable(5, 2)

                ' Return labels repeat for Pieces plus ExtraBarcode, the same count as the normal
                ' labels, but they carry no piece counter.
                For piece = 1 To CInt(obj.Pieces) + ExtraBarcode
                    t.Rows(0).Cells(0).Paragraphs(0).Append("ZENVAREL").Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Alignment.center
                    t.Rows(0).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(0).Cells(0).Paragraphs(0).Alignment = Alignment.center
                    t.Rows(0).Cells(0).MarginLeft = 5
                    t.Rows(0).Cells(0).Width = 50

                    t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Left, border)

                    t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Top, border)
                    t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Right, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                    t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                    t.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.left
                    t.Rows(0).Cells(1).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(0).Cells(1).SetDirection(Direction.RightToLeft)
                    t.Rows(0).Cells(1).MarginRight = 5
                    t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Top, border)
                    t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Right, border)
                    t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Left, border)
                    t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                    t.Rows(1).MergeCells(0, 1)
                    t.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                    ' A fixed bold heading marks the page as a return. It sits where normal labels
                    ' show the customer name.
                    t.Rows(1).Cells(0).Paragraphs(0).Append("مرتجع").Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(14).Alignment = Alignment.center
                    t.Rows(1).Cells(0).SetDirection(Direction.RightToLeft)
                    t.Rows(1).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(1).Cells(0).Paragraphs(0).Bold()

                    t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Top, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.six, 1, Color.Black))

                    Dim img = DocumentX.AddImage(imagePath)
                    Dim pic = img.CreatePicture()
                    pic.Width = 110
                    pic.Height = 15
                    t.Rows(2).MergeCells(0, 1)
                    t.Rows(2).Cells(0).Paragraphs.Last.Remove(False)
                    t.Rows(2).Cells(0).Paragraphs(0).AppendPicture(pic).Alignment = Alignment.center
                    t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    t.Rows(3).MergeCells(0, 1)
                    t.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                    t.Rows(3).Cells(0).Paragraphs(0).Append(BarCodeNo).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center

                    t.Rows(3).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(3).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t.Rows(3).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t.Rows(3).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t.Rows(3).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    ' On return labels, the customer name moves to the bottom row, under the
                    ' barcode number.
                    t.Rows(4).MergeCells(0, 1)
                    t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    t.Rows(4).Cells(0).Paragraphs(0).Append(CustomerName).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(12).Alignment = Alignment.center

                    ' The same break-then-remove step as the normal labels is used here, again
                    ' only between return labels.
                    If piece < CInt(obj.Pieces) + ExtraBarcode Then
                        DocumentX.InsertParagraph().InsertPageBreakBeforeSelf()
                        DocumentX.Paragraphs.Last.Remove(False)
                        t = DocumentX.InsertTable(5, 2)
                    End If
                Next

            End If
            ' This writes the file at the path given to DocX.Create, which must exist before
            ' printing can open it.
            DocumentX.Save("")

            ' PrintWordDocument shows its own message for a print failure. The generic error
            ' message below covers failures while building or saving the document.
            Try
                ' The path is rebuilt from BarCodeNo and RandomNo and must match the one used at
                ' creation.
                PrintWordDocument("C:/Labels/Label_" & BarCodeNo + RandomNo + ".doc")
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Two boxes appear in turn: a generic message naming this method, then the exception's
            ' own text.
            MessageBox.Show("PrintBarcodeOffline حدث خطا في عملية طباعة الباركود ")
            MessageBox.Show(ex.Message)

        End Try
    End Sub


#End Region

End Class
