' Builds the labels for one manifest entry as a Word document and sends it to the printer, and
' handles the button that adds manifest details. PrintBarcode first sets the default printer from
' stored settings. It then fetches the entry as JSON from the web service and fills in customer
' name, address and route from local tables. It lays out one table per label, and adds two more
' when IsControlled is true. getBarcode supplies the Code128 image that every label embeds.
' Failures are shown in message boxes and never returned to the caller.
Imports ClosedXML.Excel
Imports Xceed.Document.NET
Imports Xceed.Words.NET
Imports System.IO

Partial Public Class frmManifestEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the entry's details from the web service with the form's UserName and Password, then
    ''' saves a label document under C:/Labels and prints it. The number of labels is PackagePeices
    ''' plus ExtraBarcode, and two more are added for controlled entries. The method returns
    ''' nothing, and any error ends in a message box.
    ''' </summary>
    Private Sub PrintBarcode(ID As Integer)
        Try
            ' Only the first PrinterSettings row is used. If the table is empty, Item(0) throws
            ' and the catch below shows the printer message and leaves before any label work
            ' starts.
            Dim ta As New DAL2TableAdapters.PrinterSettingsTableAdapter()
            Dim dtPS As DAL2.PrinterSettingsDataTable = ta.GetData
            SetDefaultPrinter(dtPS.Item(0).pValue) 'Assuming printer settings already in database

        Catch ex As Exception
            ' Printer problems get their own message and an early exit, so the later steps never
            ' run without a default printer.
            MessageBox.Show("تأكد من اعدادات الطابعة و اختيار طابعة متصلة بالجهاز")
            Exit Sub
        End Try
        Try
            ' The label folder is created on demand because DocX.Create below writes straight into
            ' it.
            If Not Directory.Exists("C:/Labels/") Then
                Directory.CreateDirectory("C:/Labels/")
            End If
            Dim PiecesText As String = "طرد:"

            ' The service returns a JSON string whose ManifestDetails object holds every field
            ' used below. If that key is missing, details becomes Nothing, the next indexing
            ' throws, and the outer catch handles it.
            Dim detailsJson As String = web.GetManifestDetails_By_ID_ForPrint(UserName, Password, ID)
            Dim details As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(detailsJson)
            details = details.Item("ManifestDetails")
            Dim CustomerAddress As String = ""
            Dim CustomerName As String = ""
            ' The invoice number is joined onto PackageInvoice inside the JObject itself, so the
            ' pieces row later prints the combined value. For example, PackageInvoice "A" and
            ' InvoiceNo "77" give "A77".
            details("PackageInvoice") = details("PackageInvoice").ToString & details("InvoiceNo").ToString
            ' The customer's address is looked up only when a client-side ID exists and the
            ' server-side name is blank. VB's And evaluates both operands, so both fields are read
            ' even when the first test fails.
            If Not String.IsNullOrEmpty(details.Item("CustomerIDInClient")) And details.Item("CustomerName").ToString.Trim.Length = 0 Then
                Dim taCustomers As New DAL2TableAdapters.CustomersTableAdapter
                Dim dtCustomers As DAL2.CustomersDataTable = taCustomers.GetDataBy_ID(details.Item("CustomerIDInClient"))
                If dtCustomers.Rows.Count > 0 Then
                    CustomerAddress = dtCustomers(0).cAddress
                End If
            End If
            ' This picks the printed customer name. The client-side name wins when it is present
            ' and the server name is blank. Otherwise the server name is used, with " - " and the
            ' address when one was found. For example, a blank name, blank client name and address
            ' "A" give " - A".
            If details.Item("CustomerNameInClient").ToString.Length > 0 And details.Item("CustomerName").ToString.Trim.Length = 0 Then
                CustomerName = details.Item("CustomerNameInClient")
            Else
                CustomerName = details.Item("CustomerName").ToString & IIf(CustomerAddress.Length > 0, " - " & CustomerAddress, "")
            End If
            ' This default text stays on the label when there is no client-side ID or no route row
            ' for it. A found route 12 named "N" gives "R: 12 N".
            Dim RouteName As String = "R: غير متوفر"
            If Not String.IsNullOrEmpty(details.Item("CustomerIDInClient")) Then
                Dim taRoutes As New DAL2TableAdapters.CustomerRoutesTableAdapter
                Dim dtRoutes As DAL2.CustomerRoutesDataTable = taRoutes.GetDataBy_CustomerIDinClient(details.Item("CustomerIDInClient"))
                If dtRoutes.Rows.Count > 0 Then
                    RouteName = "R: " & dtRoutes(0).RouteID.ToString & " " & dtRoutes(0).Name
                End If
            End If

            ' BarcodeNo is passed to a Long parameter, so the string is converted implicitly. A
            ' non-numeric value throws into the outer catch.
            Dim imagePath As String = getBarcode(details.Item("BarcodeNo").ToString)
            Dim BARCODENO, RandNo As String
            BARCODENO = details.Item("BarcodeNo").ToString
            ' RandNo is added to the file name after the barcode. The print call at the end
            ' rebuilds the same path from BARCODENO and RandNo, so both expressions must stay in
            ' step.
            RandNo = RandomNumber(9999999).ToString
            ' The file gets a .doc name but is created with the Document type from DocX.
            Dim doc As DocX = DocX.Create("C:/Labels/Label_" & BARCODENO & RandNo & ".doc", DocumentTypes.Document)
            doc.PageLayout.Orientation = Xceed.Document.NET.Orientation.Portrait
            ' Setting 7 picks the layout. True gives the 180 x 155 page with an 8-row table that
            ' adds route and notes rows. False gives the 170.07 x 113.3 page with 6 rows. Every
            ' later table size and row index depends on RouteAppear.
            Dim RouteAppear As Boolean = If(New DAL2TableAdapters.SettingsTableAdapter().GetDataBy_ID(7).Rows.Count > 0, New DAL2TableAdapters.SettingsTableAdapter().GetDataBy_ID(7)(0).sValue, 0)

            ' Margins and page size are set before any table is inserted, and they apply to the
            ' whole document.
            If RouteAppear Then
                doc.MarginTop = 2.88
                doc.MarginBottom = 0.0
                doc.MarginLeft = 15.12
                doc.MarginRight = 3.6
                doc.PageWidth = 180
                doc.PageHeight = 155
            Else
                doc.MarginTop = 2.16
                doc.MarginBottom = 0.0
                doc.MarginLeft = 10.08
                doc.MarginRight = 3.6
                doc.PageWidth = 170.07
                doc.PageHeight = 113.3
            End If

            ' Each label is one two-column table. The row count must match RouteAppear, because
            ' rows 6 and 7 are filled only in the 8-row layout.
            Dim labelTable As Table
            If RouteAppear Then
                labelTable = doc.InsertTable(8, 2)
            Else
                labelTable = doc.InsertTable(6, 2)
            End If
            labelTable.AutoFit = AutoFit.ColumnWidth

            Dim PiecesNum As Integer = 1
            ' This transparent border hides cell edges. Visible dividers are drawn with explicit
            ' black borders in sizes one, five and six.
            Dim border As New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.one, 1, System.Drawing.Color.Transparent)
            ' Each pass fills the current table, then inserts a page break and a fresh table
            ' unless it is the last pass. For example, 3 pieces and an ExtraBarcode of 2 give 5
            ' labels on 5 pages.
            For i As Integer = 1 To CInt(details.Item("PackagePeices").ToString) + ExtraBarcode
                ' Row 0 is the only row that keeps two cells: fixed text on the left at width 50,
                ' and the client name from txtClientName on the right.
                labelTable.Rows(0).Cells(0).Paragraphs(0).Append("NRX").Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(10).Alignment = Alignment.center
                labelTable.Rows(0).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                labelTable.Rows(0).Cells(0).Paragraphs(0).Alignment = Alignment.center
                labelTable.Rows(0).Cells(0).MarginLeft = 5
                labelTable.Rows(0).Cells(0).Width = 50
                labelTable.Rows(0).Cells(0).SetBorder(TableCellBorderType.Left, border)
                labelTable.Rows(0).Cells(0).SetBorder(TableCellBorderType.Top, border)
                labelTable.Rows(0).Cells(0).SetBorder(TableCellBorderType.Right, New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.one, 1, System.Drawing.Color.Black))
                labelTable.Rows(0).Cells(0).SetBorder(TableCellBorderType.Bottom, New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.five, 1, System.Drawing.Color.Black))

                labelTable.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(10).Alignment = Alignment.left
                labelTable.Rows(0).Cells(1).VerticalAlignment = VerticalAlignment.Bottom
                labelTable.Rows(0).Cells(1).SetDirection(Direction.RightToLeft)
                labelTable.Rows(0).Cells(1).MarginRight = 5
                labelTable.Rows(0).Cells(1).SetBorder(TableCellBorderType.Top, border)
                labelTable.Rows(0).Cells(1).SetBorder(TableCellBorderType.Right, border)
                labelTable.Rows(0).Cells(1).SetBorder(TableCellBorderType.Left, border)
                labelTable.Rows(0).Cells(1).SetBorder(TableCellBorderType.Bottom, New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.five, 1, System.Drawing.Color.Black))

                ' Rows 1 to 7 are each merged into one full-width cell. The last paragraph is
                ' removed after merging so the text below is appended to a single paragraph in the
                ' merged cell.
                labelTable.Rows(1).MergeCells(0, 1)
                labelTable.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                labelTable.Rows(1).Cells(0).Paragraphs(0).Append(CustomerName).Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(10).Alignment = Alignment.center
                labelTable.Rows(1).Cells(0).SetDirection(Direction.RightToLeft)
                labelTable.Rows(1).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                labelTable.Rows(1).Cells(0).Paragraphs(0).Bold()
                labelTable.Rows(1).Cells(0).SetBorder(TableCellBorderType.Right, border)
                labelTable.Rows(1).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                labelTable.Rows(1).Cells(0).SetBorder(TableCellBorderType.Left, border)
                labelTable.Rows(1).Cells(0).SetBorder(TableCellBorderType.Top, New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.six, 1, System.Drawing.Color.Black))


                ' The piece number follows i until it reaches PackagePeices, then stays there.
                ' With 3 pieces and 5 labels, the rows read 3/1, 3/2, 3/3, 3/3 and 3/3, so the
                ' extra labels repeat the final piece number.
                If Not i >= CInt(details.Item("PackagePeices").ToString) Then
                    PiecesNum = i

                Else
                    PiecesNum = CInt(details.Item("PackagePeices").ToString)
                End If

                labelTable.Rows(2).MergeCells(0, 1)
                labelTable.Rows(2).Cells(0).Paragraphs.Last.Remove(False)
                ' The total comes first and the current piece second, as in "3/2". The combined
                ' invoice text from earlier is then appended to the same paragraph.
                labelTable.Rows(2).Cells(0).Paragraphs(0).Append(PiecesText.Trim & details.Item("PackagePeices").ToString & "/" & PiecesNum).Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(11).Alignment = Alignment.center
                labelTable.Rows(2).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                labelTable.Rows(2).Cells(0).Paragraphs(0).Bold()

                labelTable.Rows(2).Cells(0).Paragraphs(0).Append(" - " & details.Item("PackageInvoice").ToString.Trim).Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(11).Alignment = Alignment.center
                labelTable.Rows(2).Cells(0).SetBorder(TableCellBorderType.Right, border)
                labelTable.Rows(2).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                labelTable.Rows(2).Cells(0).SetBorder(TableCellBorderType.Left, border)
                labelTable.Rows(2).Cells(0).SetBorder(TableCellBorderType.Top, New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.five, 1, System.Drawing.Color.Black))

                ' The same barcode file is added to the document again for every label. The
                ' picture is shrunk to 110 by 15 so it fits the narrow page.
                Dim img As Xceed.Document.NET.Image = doc.AddImage(imagePath)
                Dim pic As Xceed.Document.NET.Picture = img.CreatePicture()
                pic.Width = 110
                pic.Height = 15
                labelTable.Rows(3).MergeCells(0, 1)
                labelTable.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                labelTable.Rows(3).Cells(0).Paragraphs(0).AppendPicture(pic).Alignment = Alignment.center
                labelTable.Rows(3).Cells(0).SetBorder(TableCellBorderType.Right, border)
                labelTable.Rows(3).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                labelTable.Rows(3).Cells(0).SetBorder(TableCellBorderType.Left, border)
                labelTable.Rows(3).Cells(0).SetBorder(TableCellBorderType.Top, border)

                labelTable.Rows(4).MergeCells(0, 1)
                labelTable.Rows(4).Cells(0).Paragraphs.Last.Remove(False)
                ' The plain barcode number is printed under the image, in the full string form
                ' read from the JSON.
                labelTable.Rows(4).Cells(0).Paragraphs(0).Append(BARCODENO).Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(9).Alignment = Alignment.center
                labelTable.Rows(4).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                labelTable.Rows(4).Cells(0).SetBorder(TableCellBorderType.Right, border)
                labelTable.Rows(4).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                labelTable.Rows(4).Cells(0).SetBorder(TableCellBorderType.Left, border)
                labelTable.Rows(4).Cells(0).SetBorder(TableCellBorderType.Top, border)

                labelTable.Rows(5).MergeCells(0, 1)
                labelTable.Rows(5).Cells(0).Paragraphs.Last.Remove(False)
                ' Row 5 holds PackageNotes in both layouts. The separate Notes field appears only
                ' in row 7 of the route layout.
                labelTable.Rows(5).Cells(0).Paragraphs(0).Append(details.Item("PackageNotes").ToString.Trim).Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(10).Alignment = Alignment.center
                labelTable.Rows(5).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                labelTable.Rows(5).Cells(0).SetBorder(TableCellBorderType.Right, border)
                labelTable.Rows(5).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                labelTable.Rows(5).Cells(0).SetBorder(TableCellBorderType.Left, border)
                labelTable.Rows(5).Cells(0).SetBorder(TableCellBorderType.Top, New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.one, 1, System.Drawing.Color.Black))


                ' The route name and general notes go only into the 8-row layout. Writing rows 6
                ' and 7 to a 6-row table would throw.
                If RouteAppear Then
                    labelTable.Rows(6).MergeCells(0, 1)
                    labelTable.Rows(6).Cells(0).Paragraphs.Last.Remove(False)
                    labelTable.Rows(6).Cells(0).Paragraphs(0).Append(RouteName).Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(10).Alignment = Alignment.center
                    labelTable.Rows(6).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    labelTable.Rows(6).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    labelTable.Rows(6).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    labelTable.Rows(6).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    labelTable.Rows(6).Cells(0).SetBorder(TableCellBorderType.Top, New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.one, 1, System.Drawing.Color.Black))

                    labelTable.Rows(7).MergeCells(0, 1)
                    labelTable.Rows(7).Cells(0).Paragraphs.Last.Remove(False)
                    labelTable.Rows(7).Cells(0).Paragraphs(0).Append(details("Notes")).Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(10).Alignment = Alignment.center
                    labelTable.Rows(7).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    labelTable.Rows(7).Cells(0).Paragraphs(0).Direction = Direction.RightToLeft
                    labelTable.Rows(7).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    labelTable.Rows(7).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    labelTable.Rows(7).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    labelTable.Rows(7).Cells(0).SetBorder(TableCellBorderType.Top, New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.one, 1, System.Drawing.Color.Black))

                End If

                ' The break and the new table are added only between labels, so the document does
                ' not end with an empty table. The helper paragraph used to carry the break is
                ' removed afterwards.
                If i < CInt(details.Item("PackagePeices").ToString) + ExtraBarcode Then
                    doc.InsertParagraph().InsertPageBreakBeforeSelf()
                    doc.Paragraphs.Last.Remove(False)
                    If RouteAppear Then
                        labelTable = doc.InsertTable(8, 2)
                    Else
                        labelTable = doc.InsertTable(6, 2)
                    End If
                    ' Each new table repeats the setup of the first one, so later passes index
                    ' rows exactly as the first did.
                    labelTable.AutoFit = AutoFit.ColumnWidth

                End If
            Next

            ' IsControlled must read as "True" or "False" for Boolean.Parse. Any other text throws
            ' into the outer catch, and no file is saved or printed.
            If Boolean.Parse(CStr(details.Item("IsControlled"))) Then
                ' The controlled labels start in a new section after all piece labels. Each one
                ' repeats the header, the barcode image and the number, with the fixed Arabic text
                ' in large bold type in place of customer and pieces.
                doc.InsertSectionPageBreak(False)
                For j1 As Integer = 0 To 1
                    Dim Controlledtable As Table
                    If RouteAppear Then
                        Controlledtable = doc.InsertTable(8, 2)
                    Else
                        Controlledtable = doc.InsertTable(6, 2)
                    End If
                    Controlledtable.AutoFit = AutoFit.ColumnWidth
                    Controlledtable.Rows(0).Cells(0).Paragraphs(0).Append("NRX").Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(11).Alignment = Alignment.center
                    Controlledtable.Rows(0).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    Controlledtable.Rows(0).Cells(0).Paragraphs(0).Alignment = Alignment.center
                    Controlledtable.Rows(0).Cells(0).MarginLeft = 5
                    Controlledtable.Rows(0).Cells(0).Width = 50
                    Controlledtable.Rows(0).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    Controlledtable.Rows(0).Cells(0).SetBorder(TableCellBorderType.Top, border)
                    Controlledtable.Rows(0).Cells(0).SetBorder(TableCellBorderType.Right, New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.one, 1, System.Drawing.Color.Black))
                    Controlledtable.Rows(0).Cells(0).SetBorder(TableCellBorderType.Bottom, New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.five, 1, System.Drawing.Color.Black))
                    Controlledtable.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(10).Alignment = Alignment.left
                    Controlledtable.Rows(0).Cells(1).VerticalAlignment = VerticalAlignment.Bottom
                    Controlledtable.Rows(0).Cells(1).SetDirection(Direction.RightToLeft)
                    Controlledtable.Rows(0).Cells(1).MarginRight = 5
                    Controlledtable.Rows(0).Cells(1).SetBorder(TableCellBorderType.Top, border)
                    Controlledtable.Rows(0).Cells(1).SetBorder(TableCellBorderType.Right, border)
                    Controlledtable.Rows(0).Cells(1).SetBorder(TableCellBorderType.Left, border)
                    Controlledtable.Rows(0).Cells(1).SetBorder(TableCellBorderType.Bottom, New Border(Xceed.Document.NET.BorderStyle.Tcbs_single, BorderSize.five, 1, System.Drawing.Color.Black))

                    Controlledtable.Rows(1).MergeCells(0, 1)
                    Controlledtable.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                    Controlledtable.Rows(1).Cells(0).Paragraphs(0).Append("ادوية مرصدة").Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(18).Alignment = Alignment.center
                    Controlledtable.Rows(1).Cells(0).SetDirection(Direction.RightToLeft)
                    Controlledtable.Rows(1).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    Controlledtable.Rows(1).Cells(0).Paragraphs(0).Bold()
                    Controlledtable.Rows(1).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    Controlledtable.Rows(1).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    Controlledtable.Rows(1).Cells(0).SetBorder(TableCellBorderType.Left, border)

                    ' Rows 2 and 5 of a controlled label stay empty and only receive the hidden
                    ' borders, which keeps the row positions the same as a piece label.
                    Controlledtable.Rows(2).MergeCells(0, 1)
                    Controlledtable.Rows(2).Cells(0).Paragraphs.Last.Remove(False)
                    Controlledtable.Rows(2).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    Controlledtable.Rows(2).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    Controlledtable.Rows(2).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    Controlledtable.Rows(2).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    Dim img As Xceed.Document.NET.Image = doc.AddImage(imagePath)
                    Dim pic As Xceed.Document.NET.Picture = img.CreatePicture()
                    pic.Width = 110
                    pic.Height = 15
                    Controlledtable.Rows(3).MergeCells(0, 1)
                    Controlledtable.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                    Controlledtable.Rows(3).Cells(0).Paragraphs(0).AppendPicture(pic).Alignment = Alignment.center
                    Controlledtable.Rows(3).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    Controlledtable.Rows(3).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    Controlledtable.Rows(3).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    Controlledtable.Rows(3).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    Controlledtable.Rows(4).MergeCells(0, 1)
                    Controlledtable.Rows(4).Cells(0).Paragraphs.Last.Remove(False)
                    Controlledtable.Rows(4).Cells(0).Paragraphs(0).Append(BARCODENO).Color((System.Drawing.ColorTranslator.FromHtml("#000"))).Font("Arial").FontSize(10).Alignment = Alignment.center
                    Controlledtable.Rows(4).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    Controlledtable.Rows(4).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    Controlledtable.Rows(4).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    Controlledtable.Rows(4).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    Controlledtable.Rows(4).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    Controlledtable.Rows(5).MergeCells(0, 1)
                    Controlledtable.Rows(5).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    Controlledtable.Rows(5).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    Controlledtable.Rows(5).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    Controlledtable.Rows(5).Cells(0).SetBorder(TableCellBorderType.Top, border)
                    ' A section break goes between the two controlled labels.
                    If j1 = 0 Then doc.InsertSectionPageBreak(False)
                Next
            End If

            doc.Save("")
            ' Printing has its own handler, so a printer failure at this point shows no message.
            ' The label file has already been written by then.
            Try
                PrintWordDocument("C:/Labels/Label_" & BARCODENO & RandNo & ".doc")
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Two messages are shown for any other failure: a fixed Arabic text naming
            ' PrintBarcode, then the exception's own message.
            MessageBox.Show("حدث خطا في عملية طباعة الباركود PrintBarcode")
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the path of a Code128 JPEG for the value and draws it only when no file exists yet.
    ''' Because the parameter is a Long, a BarcodeNo of "00123" arrives as 123, so both the file
    ''' name and the encoded text are "123".
    ''' </summary>
    Function getBarcode(barcodeValue As Long) As String
        ' A file already on disk is reused as-is, so an image for a given value is drawn once and
        ' shared by every later print of it.
        If File.Exists("C:/Barcodes/barcode_" & barcodeValue & ".jpg") Then
            Return "C:/Barcodes/barcode_" & barcodeValue & ".jpg"
        End If
        If Not Directory.Exists("C:/Barcodes/") Then
            Directory.CreateDirectory("C:/Barcodes/")
        End If
        Dim imagePath As String = "C:/Barcodes/barcode_" & barcodeValue & ".jpg"
        ' The value is drawn as Code128 with 35 as the height argument. The image is then saved as
        ' JPEG and disposed to free its resources.
        Dim barcodeImage As System.Drawing.Image = Zen.Barcode.BarcodeDrawFactory.GetSymbology(Zen.Barcode.BarcodeSymbology.Code128).Draw(CStr(barcodeValue), 35)
        barcodeImage.Save(imagePath, System.Drawing.Imaging.ImageFormat.Jpeg)
        barcodeImage.Dispose()
        Return imagePath
    End Function


    ''' <summary>
    ''' Adds manifest details through addmanifestdetails and reports errors in two message boxes, a
    ''' fixed Arabic text and then the exception message.
    ''' </summary>
    Public Sub btnAddManifestDetails_Click(sender As Object, e As EventArgs) Handles btnAddManifestDetails.Click
        ' A failed connection check only shows a warning. The add is still attempted, and any
        ' resulting exception is handled by the catch below.
        If Not CheckForInternetConnection() Then
            MessageBox.Show("تأكد من اتصال الجهاز بشبكة الانترنت ")
        End If
        Try
            addmanifestdetails()
        Catch ex As Exception
            MessageBox.Show("حدث خطا في عملية الاضافة  (addmanifestdetails) ")
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
