' Builds a Word label document for one invoice, saves it under C:/Labels/ and sends it to print.
' PrintBarcode first makes the first printer-settings row the default printer, and it stops early
' on a printer error, an empty grid or an ID not found in pubDt. It then picks one of two page and
' table layouts from setting 7 and fills one two-column table per label page. A refund invoice
' with no pieces gets two refund labels; otherwise each piece plus ExtraBarcode gets a label,
' followed by one controlled-goods label per piece when IsControled is set. The file path is built
' from the barcode and a random number, and the same path is used to delete, save and print.
Imports Zen.Barcode
Imports System.Drawing.Printing
Imports iTextSharp.text.pdf
Imports System.IO

Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds, saves and prints the label file for the invoice whose ID matches the absolute value
    ''' of ID. Every early exit comes before the document is created, so no label file is written in
    ''' those cases.
    ''' </summary>
    Private Sub PrintBarcode(ID As Integer)
        ' A negative ID is matched by its magnitude, so -42 and 42 select the same invoice.
        ' Integer.MinValue has no positive Integer, so Math.Abs throws OverflowException for it.
        ID = Math.Abs(ID)
        ' Prefix of the pieces line in row 2 of each regular label. It is trimmed, then followed
        ' by the total pieces, a slash and the label's piece index.
        Dim PiecesText As String = "طرد:"
        ' Starts empty, so each payment branch below takes its first form and the text holds one
        ' payment kind at most.
        Dim PaymentText As String = ""
        ' Stays True until a matching invoice row is found. A True value after the search makes
        ' the method exit without printing.
        Dim CanPrint As Boolean = True
        ' Left unset when no row matches, which is why the CanPrint check must come before any use
        ' of it.
        Dim newInv As DAL2.InvoicesRow
        Try
            ' Only row 0 of the printer settings is used, and its pValue is the printer name
            ' passed to SetDefaultPrinter.
            Dim ta As New DAL2TableAdapters.PrinterSettingsTableAdapter
            Dim dtPrinter As DAL2.PrinterSettingsDataTable = ta.GetData
            ' This runs first so a missing or unreachable printer stops everything before any file
            ' is made. An empty settings table makes dtPrinter(0) throw, and that lands in the same
            ' catch.
            SetDefaultPrinter(dtPrinter(0).pValue)
        Catch ex As Exception
            MessageBox.Show("تأكد من اعدادات الطابعة و اختيار طابعة متصلة بالجهاز")
            Exit Sub
        End Try
        ' The grid only gates printing here. The invoice data itself comes from pubDt, not from
        ' dgvData.
        If dgvData.Rows.Count = 0 Then
            MessageBox.Show("لا يوجد باركودات للطباعة")
            Exit Sub
        End If
        ' Every path built below sits under this fixed folder. Directory.CreateDirectory also
        ' succeeds on an existing folder, so the check only skips a needless call.
        If Not Directory.Exists("C:/Labels/") Then
            Directory.CreateDirectory("C:/Labels/")
        End If

        ' A linear search in which the first row whose ID equals the absolute ID wins, so
        ' duplicate IDs in pubDt resolve to the earliest row. Each row must be an InvoicesRow, or
        ' the For Each cast throws.
        For Each row As DAL2.InvoicesRow In pubDt.Rows
            If row.ID = ID Then
                newInv = row
                CanPrint = False
                Exit For
            End If
        Next
        If CanPrint Then
            Exit Sub
        End If
        If newInv.Cheque = True Then
            If PaymentText.Trim.Length = 0 Then
                ' Cheque is checked before Cash and Collecting, so an invoice flagged for several
                ' kinds shows only the cheque. "#.###" prints up to three decimals with no
                ' trailing zeros and no leading zero: 1250.5 gives "1250.5" and 0.75 gives ".75".
                ' The date is day/month/year.
                PaymentText = "شيك:" & newInv.ChequeVAl.ToString("#.###") & " - " & newInv.ChequeDate.ToString("dd/MM/yyyy")
            Else
                PaymentText = PaymentText & ",شيك:" & newInv.ChequeVAl.ToString("#.###") & " - " & newInv.ChequeDate.ToString("dd/MM/yyyy")
            End If
        ElseIf newInv.Cash = True Then
            If PaymentText.Trim.Length = 0 Then
                ' Reached only when Cheque is false. The amount uses the same number format as the
                ' cheque, with no date.
                PaymentText = "كاش:" & newInv.CashVal.ToString("#.###")
            Else
                PaymentText = PaymentText & ",كاش:" & newInv.CashVal.ToString("#.###")
            End If
        ElseIf newInv.Collecting = True Then
            If PaymentText.Trim.Length = 0 Then
                ' Reached only when neither Cheque nor Cash is set. If none of the three flags is
                ' set, PaymentText stays empty and row 5 of each regular label is blank.
                PaymentText = "تحصيل:" & newInv.CollectingVal.ToString("#.###")
            Else
                PaymentText = PaymentText & ",تحصيل:" & newInv.CollectingVal.ToString("#.###")
            End If

        End If
        ' The result of getBarcode is used as an image file path, and every label reloads the
        ' image from it through doc.AddImage.
        Dim imagePath As String = getBarcode(newInv.Barcode)
        ' This text is printed under the barcode image on every label and also forms part of the
        ' file name.
        Dim barc As String = newInv.Barcode
        ' Appended to the barcode in the label file name, so the name changes with the number
        ' RandomNumber returns.
        Dim RandomNo As String = RandomNumber(9999999).ToString

        ' This path is rebuilt by string concatenation for the existence check, the delete and the
        ' print call at the end, so any change to the name format must be made in all of them. The
        ' document stays in memory until doc.Save.
        Dim doc As Xceed.Document.NET.Document = Xceed.Words.NET.DocX.Create("C:/Labels/" & "Label_" & barc & RandomNo & ".doc", Xceed.Document.NET.DocumentTypes.Document)
        doc.PageLayout.Orientation = Xceed.Document.NET.Orientation.Portrait


        ' Setting 7 chooses the taller layout with eight table rows, which adds route and notes.
        ' Without a row for it, the layout falls back to six rows. The lookup runs twice when the
        ' row exists.
        Dim RouteAppear As Boolean = If(New DAL2TableAdapters.SettingsTableAdapter().GetDataBy_ID(7).Rows.Count > 0, New DAL2TableAdapters.SettingsTableAdapter().GetDataBy_ID(7).Item(0).sValue, 0)
        ' The larger page and margins go with the eight-row table, and the smaller page goes with
        ' the six-row table.
        If RouteAppear Then
            doc.MarginTop = 2.88F
            doc.MarginBottom = 0.0F
            doc.MarginLeft = 15.12F
            doc.MarginRight = 3.6F
            doc.PageWidth = 180.0F
            doc.PageHeight = 155.0F
        Else
            doc.MarginTop = 2.16F
            doc.MarginBottom = 0.0F
            doc.MarginLeft = 10.08F
            doc.MarginRight = 3.6F
            doc.PageWidth = 170.07F
            doc.PageHeight = 113.3F
        End If
        ' The row count must match RouteAppear, because rows 6 and 7 are only filled when
        ' RouteAppear is true. A six-row table there would throw.
        Dim t As Xceed.Document.NET.Table
        If RouteAppear Then
            t = doc.InsertTable(8, 2)
        Else
            t = doc.InsertTable(6, 2)
        End If
        ' AutoFit is set the same way on every new table, here and after each page break, so all
        ' label tables share one fitting mode.
        t.AutoFit = Xceed.Document.NET.AutoFit.ColumnWidth
        ' Replaced on every regular label before row 2 is written.
        Dim PiecesNum = 1
        ' This transparent border hides cell edges. The visible separators are separate black
        ' borders built inline.
        Dim border As New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.one, 1, System.Drawing.Color.Transparent)
        ' Number of regular labels: zero when the invoice has no pieces, otherwise Pieces plus
        ' ExtraBarcode. For example, Pieces 3 and ExtraBarcode 2 give 5 labels. IIf evaluates both
        ' branches before choosing, so the sum is computed even when Pieces is 0.
        Dim currentBarcode As Integer = IIf(newInv.Pieces = 0, 0, newInv.Pieces + ExtraBarcode)
        Dim customerName As String = ""
        ' A non-blank sub-customer replaces the main customer name on the labels. A SubCustomer of
        ' spaces only counts as blank.
        If newInv.SubCustomer.Trim.Length > 0 Then
            customerName = newInv.SubCustomer
        Else
            customerName = newInv.CustomerName
        End If
        ' Shown in row 6 when no route row exists for the customer.
        Dim Routedata As String = "R: غير متوفر"
        ' Only the first route row returned for the customer is used: RouteID 4 with name "North"
        ' gives "R: 4 North". The route is always queried but printed only when RouteAppear is
        ' true.
        Dim dtRt As DAL2.CustomerRoutesDataTable = New DAL2TableAdapters.CustomerRoutesTableAdapter().GetDataBy_CustomerIDinClient(newInv.CustomerID)
        If dtRt.Rows.Count > 0 Then
            Routedata = "R: " & dtRt(0).RouteID.ToString & " " & dtRt(0).Name
        End If
        ' With zero pieces, a refund invoice gets two refund labels. A non-refund invoice gets no
        ' label content, and its empty first table is still saved and printed.
        If currentBarcode = 0 Then
            If newInv.IsRefund Then
                ' Makes two identical refund labels. After the first pass a page break and a fresh
                ' table are inserted, and t is reassigned so the second pass fills the new table.
                For i = 0 To 1
                    ' Row 0 is shared by every label kind: brand text in the first cell, with a
                    ' black side border and a thick bottom border, and the client name in the
                    ' second cell.
                    t.Rows(0).Cells(0).Paragraphs(0).Append("ZENVAREL").Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Xceed.Document.NET.Alignment.center
                    t.Rows(0).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                    t.Rows(0).Cells(0).Paragraphs(0).Alignment = Xceed.Document.NET.Alignment.center
                    t.Rows(0).Cells(0).MarginLeft = 5
                    t.Rows(0).Cells(0).Width = 50
                    t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                    t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.one, 1, System.Drawing.Color.Black))
                    t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.eight, 1, System.Drawing.Color.Black))

                    ' The client name comes from the form's text box, not from the invoice row,
                    ' and SetDirection below makes the cell right-to-left.
                    t.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Xceed.Document.NET.Alignment.Left

                    t.Rows(0).Cells(1).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                    t.Rows(0).Cells(1).SetDirection(Xceed.Document.NET.Direction.RightToLeft)
                    t.Rows(0).Cells(1).MarginRight = 5
                    t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                    t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.eight, 1, System.Drawing.Color.Black))

                    ' After the two columns are merged, the last paragraph of the merged cell is
                    ' removed, so text appended to Paragraphs(0) stands alone. The rows below use
                    ' the same merge-then-remove pattern.
                    t.Rows(1).MergeCells(0, 1)
                    t.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                    ' Refund marker at 18 points in bold, in the place where regular labels show
                    ' the customer name.
                    t.Rows(1).Cells(0).Paragraphs(0).Append("مرتجع").Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(18).Alignment = Xceed.Document.NET.Alignment.center
                    t.Rows(1).Cells(0).SetDirection(Xceed.Document.NET.Direction.RightToLeft)

                    t.Rows(1).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                    t.Rows(1).Cells(0).Paragraphs(0).Bold(True)

                    t.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)

                    ' Row 2 stays empty on refund labels, whereas regular labels carry the pieces
                    ' and invoice number there.
                    t.Rows(2).MergeCells(0, 1)
                    t.Rows(2).Cells(0).Paragraphs.Last.Remove(False)

                    t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                    ' A new image and picture are added for each label, and the picture is scaled
                    ' to 110 by 15 whatever the image's own size.
                    Dim img As Xceed.Document.NET.Image = doc.AddImage(imagePath)
                    Dim p As Xceed.Document.NET.Picture = img.CreatePicture
                    p.Width = 110
                    p.Height = 15
                    t.Rows(3).MergeCells(0, 1)
                    t.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                    t.Rows(3).Cells(0).Paragraphs(0).AppendPicture(p).Alignment = Xceed.Document.NET.Alignment.center

                    t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                    t.Rows(4).MergeCells(0, 1)
                    t.Rows(4).Cells(0).Paragraphs.Last.Remove(False)
                    ' Prints the barcode value as text under its image.
                    t.Rows(4).Cells(0).Paragraphs(0).Append(barc).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Xceed.Document.NET.Alignment.center
                    t.Rows(4).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                    t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                    ' Unlike the other merged rows, row 5 keeps its last paragraph, and the
                    ' customer name goes into the first paragraph.
                    t.Rows(5).MergeCells(0, 1)
                    t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                    t.Rows(5).Cells(0).Paragraphs(0).Append(customerName).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(12).Alignment = Xceed.Document.NET.Alignment.center

                    ' Rows 6 and 7 exist only in the eight-row table created when RouteAppear is true.
                    If RouteAppear Then
                        t.Rows(6).MergeCells(0, 1)
                        t.Rows(6).Cells(0).Paragraphs.Last.Remove(False)
                        t.Rows(6).Cells(0).Paragraphs(0).Append(Routedata).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Xceed.Document.NET.Alignment.center
                        t.Rows(6).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                        t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.one, 1, System.Drawing.Color.Black))

                        t.Rows(7).MergeCells(0, 1)
                        t.Rows(7).Cells(0).Paragraphs.Last.Remove(False)
                        t.Rows(7).Cells(0).Paragraphs(0).Append(newInv.Notes).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Xceed.Document.NET.Alignment.center
                        t.Rows(7).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                        t.Rows(7).Cells(0).Paragraphs.Item(0).Direction = Xceed.Document.NET.Direction.RightToLeft
                        t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.one, 1, System.Drawing.Color.Black))

                    End If

                    ' Only the first pass adds a break and a new table, so the second refund label
                    ' is the last page and no empty table follows it.
                    If i = 0 Then
                        ' A helper paragraph gets a page break inserted before it and is then
                        ' removed, so the next table starts on a new page without an extra blank
                        ' paragraph.
                        doc.InsertParagraph().InsertPageBreakBeforeSelf()
                        doc.Paragraphs.Last.Remove(False)
                        If RouteAppear Then
                            t = doc.InsertTable(8, 2)
                        Else
                            t = doc.InsertTable(6, 2)
                        End If
                        t.AutoFit = Xceed.Document.NET.AutoFit.ColumnWidth
                    End If

                Next
            End If

        Else

            ' Makes one page per label: with Pieces 3 and ExtraBarcode 1 the loop runs i = 1 to 4.
            For i As Integer = 1 To currentBarcode
                t.Rows(0).Cells(0).Paragraphs(0).Append("ZENVAREL").Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Xceed.Document.NET.Alignment.center
                t.Rows(0).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                t.Rows(0).Cells(0).Paragraphs(0).Alignment = Xceed.Document.NET.Alignment.center
                t.Rows(0).Cells(0).MarginLeft = 5
                t.Rows(0).Cells(0).Width = 50
                t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.one, 1, System.Drawing.Color.Black))
                t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.eight, 1, System.Drawing.Color.Black))

                t.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Xceed.Document.NET.Alignment.Left
                t.Rows(0).Cells(1).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                t.Rows(0).Cells(1).SetDirection(Xceed.Document.NET.Direction.RightToLeft)
                t.Rows(0).Cells(1).MarginRight = 5
                t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.eight, 1, System.Drawing.Color.Black))

                t.Rows(1).MergeCells(0, 1)
                t.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                ' Regular labels show the customer name here, with a heavy top border that
                ' separates it from row 0.
                t.Rows(1).Cells(0).Paragraphs(0).Append(customerName).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Xceed.Document.NET.Alignment.center
                t.Rows(1).Cells(0).SetDirection(Xceed.Document.NET.Direction.RightToLeft)
                t.Rows(1).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                t.Rows(1).Cells(0).Paragraphs(0).Bold(True)
                t.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                t.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                t.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                t.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.twelve, 1, System.Drawing.Color.Black))
                ' Caps the piece index at Pieces, so extra labels repeat the last number: with
                ' Pieces 3 and ExtraBarcode 2, labels 1 to 5 show 1, 2, 3, 3, 3.
                If i < newInv.Pieces Then
                    PiecesNum = i
                Else
                    PiecesNum = newInv.Pieces
                End If
                t.Rows(2).MergeCells(0, 1)
                t.Rows(2).Cells(0).Paragraphs.Last.Remove(False)
                ' The total comes before the index, so the second of three pieces reads "طرد:3/2".
                ' The invoice number is appended after it.
                t.Rows(2).Cells(0).Paragraphs(0).Append(PiecesText.Trim & newInv.Pieces.ToString & "/" & PiecesNum).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Xceed.Document.NET.Alignment.center
                t.Rows(2).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                t.Rows(2).Cells(0).Paragraphs(0).Bold(True)

                ' Appended to the same paragraph, so the pieces count and the invoice number share
                ' one line.
                t.Rows(2).Cells(0).Paragraphs(0).Append(" - " & newInv.InvoiceNo.ToString.Trim).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Xceed.Document.NET.Alignment.center
                t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.eight, 1, System.Drawing.Color.Black))

                Dim img As Xceed.Document.NET.Image = doc.AddImage(imagePath)
                Dim p As Xceed.Document.NET.Picture = img.CreatePicture
                p.Width = 110
                p.Height = 15
                t.Rows(3).MergeCells(0, 1)
                t.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                t.Rows(3).Cells(0).Paragraphs(0).AppendPicture(p).Alignment = Xceed.Document.NET.Alignment.center

                t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                t.Rows(4).MergeCells(0, 1)
                t.Rows(4).Cells(0).Paragraphs.Last.Remove(False)
                t.Rows(4).Cells(0).Paragraphs(0).Append(barc).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(9).Alignment = Xceed.Document.NET.Alignment.center
                t.Rows(4).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                t.Rows(5).MergeCells(0, 1)
                t.Rows(5).Cells(0).Paragraphs.Last.Remove(False)
                ' Shows the single payment kind built earlier, or nothing when no payment flag is
                ' set.
                t.Rows(5).Cells(0).Paragraphs(0).Append(PaymentText.Trim).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Xceed.Document.NET.Alignment.center
                t.Rows(5).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.one, 1, System.Drawing.Color.Black))

                ' Route and notes are written only when the eight-row table was created.
                If RouteAppear Then
                    t.Rows(6).MergeCells(0, 1)
                    t.Rows(6).Cells(0).Paragraphs.Last.Remove(False)
                    t.Rows(6).Cells(0).Paragraphs(0).Append(Routedata).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Xceed.Document.NET.Alignment.center
                    t.Rows(6).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                    t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.one, 1, System.Drawing.Color.Black))

                    t.Rows(7).MergeCells(0, 1)
                    t.Rows(7).Cells(0).Paragraphs.Last.Remove(False)
                    ' Notes get right-to-left direction on the paragraph itself, while other rows
                    ' call SetDirection on the cell.
                    t.Rows(7).Cells(0).Paragraphs(0).Append(newInv.Notes).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Xceed.Document.NET.Alignment.center
                    t.Rows(7).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                    t.Rows(7).Cells(0).Paragraphs.Item(0).Direction = Xceed.Document.NET.Direction.RightToLeft
                    t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.one, 1, System.Drawing.Color.Black))

                End If
                ' The bound equals currentBarcode, so a new page and table follow every label
                ' except the last.
                If i < newInv.Pieces + ExtraBarcode Then
                    doc.InsertParagraph().InsertPageBreakBeforeSelf()
                    doc.Paragraphs.Last.Remove(False)
                    If RouteAppear Then
                        t = doc.InsertTable(8, 2)
                    Else
                        t = doc.InsertTable(6, 2)
                    End If
                    t.AutoFit = Xceed.Document.NET.AutoFit.ColumnWidth
                End If
            Next
            ' Controlled labels come after the regular ones in a new section and count only
            ' Pieces, not ExtraBarcode. Zero-piece invoices never reach this branch.
            If newInv.IsControled Then
                doc.InsertSectionPageBreak(False)
                ' Pieces is nonzero in this branch, and each iteration builds its own six-row
                ' table t2.
                For i As Integer = 1 To newInv.Pieces
                    ' Controlled labels always use the six-row table, whatever RouteAppear says. They
                    ' have no route, notes or payment rows.
                    Dim t2 As Xceed.Document.NET.Table = doc.InsertTable(6, 2)
                    t2.AutoFit = Xceed.Document.NET.AutoFit.ColumnWidth

                    t2.Rows(0).Cells(0).Paragraphs(0).Append("ZENVAREL").Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Xceed.Document.NET.Alignment.center
                    t2.Rows(0).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                    t2.Rows(0).Cells(0).Paragraphs(0).Alignment = Xceed.Document.NET.Alignment.center
                    t2.Rows(0).Cells(0).MarginLeft = 5
                    t2.Rows(0).Cells(0).Width = 50
                    t2.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t2.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                    t2.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.one, 1, System.Drawing.Color.Black))
                    t2.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.eight, 1, System.Drawing.Color.Black))

                    t2.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Xceed.Document.NET.Alignment.Left
                    t2.Rows(0).Cells(1).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                    t2.Rows(0).Cells(1).SetDirection(Xceed.Document.NET.Direction.RightToLeft)
                    t2.Rows(0).Cells(1).MarginRight = 5
                    t2.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                    t2.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t2.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t2.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(Xceed.Document.NET.BorderStyle.Tcbs_single, Xceed.Document.NET.BorderSize.eight, 1, System.Drawing.Color.Black))

                    t2.Rows(1).MergeCells(0, 1)
                    t2.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                    ' Controlled-goods marker, in the same size and weight as the refund marker.
                    t2.Rows(1).Cells(0).Paragraphs(0).Append("ادوية مرصدة").Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(18).Alignment = Xceed.Document.NET.Alignment.center
                    t2.Rows(1).Cells(0).SetDirection(Xceed.Document.NET.Direction.RightToLeft)

                    t2.Rows(1).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                    t2.Rows(1).Cells(0).Paragraphs(0).Bold(True)

                    t2.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t2.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t2.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)

                    t2.Rows(2).MergeCells(0, 1)
                    t2.Rows(2).Cells(0).Paragraphs.Last.Remove(False)

                    t2.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t2.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t2.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t2.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                    ' Each controlled label gets its own image, at the same 110 by 15 size as the
                    ' regular labels.
                    Dim i2 As Xceed.Document.NET.Image = doc.AddImage(imagePath)
                    Dim p2 As Xceed.Document.NET.Picture = i2.CreatePicture
                    p2.Width = 110
                    p2.Height = 15
                    t2.Rows(3).MergeCells(0, 1)
                    t2.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                    t2.Rows(3).Cells(0).Paragraphs(0).AppendPicture(p2).Alignment = Xceed.Document.NET.Alignment.center

                    t2.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t2.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t2.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t2.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                    t2.Rows(4).MergeCells(0, 1)
                    t2.Rows(4).Cells(0).Paragraphs.Last.Remove(False)
                    t2.Rows(4).Cells(0).Paragraphs(0).Append(barc).Color(System.Drawing.ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Xceed.Document.NET.Alignment.center
                    t2.Rows(4).Cells(0).VerticalAlignment = Xceed.Document.NET.VerticalAlignment.Bottom
                    t2.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t2.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t2.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t2.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                    ' Row 5 is merged but left empty on controlled labels.
                    t2.Rows(5).MergeCells(0, 1)

                    t2.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t2.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t2.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t2.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                    ' Section breaks separate the controlled labels, and none is added after the
                    ' last, so no empty page trails them.
                    If i <> newInv.Pieces Then
                        doc.InsertSectionPageBreak(False)
                    End If

                Next
            End If

        End If

        ' Removes an older file with the same name before saving. Errors here are swallowed, so a
        ' failed delete does not stop the save.
        Try
            If File.Exists("C:/Labels/" & "Label_" & barc & RandomNo & ".doc") Then
                File.Delete("C:/Labels/" & "Label_" & barc & RandomNo & ".doc")
            End If
        Catch ex1 As Exception
        End Try
        Try
            ' Writes the document to the path given at DocX.Create. An exception here is
            ' swallowed, and the print call below still runs.
            doc.Save("")
        Catch ex2 As Exception
        End Try
        ' PrintWordDocument receives the same path that was saved, and the default printer it uses
        ' was set at the start of this method.
        PrintWordDocument("C:/Labels/" & "Label_" & barc & RandomNo & ".doc")

    End Sub


End Class
