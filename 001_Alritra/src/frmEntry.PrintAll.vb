' Builds a Word label document for the invoices in pubDt and sends it to the printer named in the
' printer settings table. After a Yes answer, the handler sets the default printer and creates a
' randomly numbered file under C:/Labels/. For each invoice it then writes one two-column table
' per label, with page breaks between labels and section breaks between invoices. An invoice gets
' its piece labels first, then two controlled-medicine labels when IsControled is set, then refund
' labels when IsRefund is set. The Settings row with ID 7 picks the page size and whether the
' route and notes rows appear, so every table must be created with the matching row count. The
' file is saved before PrintWordDocument runs, so it stays on disk whether or not printing
' succeeds.
Imports System.IO
Imports Alritra.DAL2TableAdapters
Imports Xceed.Document.NET
Imports Xceed.Words.NET
Partial Public Class frmEntry
    Inherits Form


    ''' <summary>
    ''' The whole run depends on the confirmation answer. A No answer, a printer-settings failure or
    ''' an empty grid ends the handler before any file is created.
    ''' </summary>
    Private Sub btnPrintAll_Click(sender As Object, e As EventArgs) Handles btnPrintAll.Click
        If MsgBox("هل انت متأكد من طباعة الجميع؟", MsgBoxStyle.YesNo, "تنبيه ") = MsgBoxResult.Yes Then
            ' Only the first row of the printer settings table is read. If the table is empty,
            ' indexing it throws, and the Catch treats that the same as a bad printer name.
            Dim PrinterSettingsTb As DAL2.PrinterSettingsDataTable
            Try
                Dim taPrinters As New PrinterSettingsTableAdapter
                PrinterSettingsTb = taPrinters.GetData
                ' The default printer is switched before the document is built, so any later
                ' printing goes to this printer.
                SetDefaultPrinter(PrinterSettingsTb(0).pValue)

            Catch ex As Exception
                MessageBox.Show("تأكد من اعدادات الطابعة و اختيار طابعة متصلة بالجهاز")
                ' Leaving here means no folder or document is created when the printer cannot be
                ' set.
                Exit Sub
            End Try
            ' The emptiness check reads the grid's row count, while the label loop below reads
            ' pubDt. The grid alone decides whether the run stops here.
            If dgvData.Rows.Count = 0 Then
                MessageBox.Show("لا يوجد باركودات للطباعة")
                Exit Sub
            End If
            Dim dir2 As String = "C:/Labels/"

            ' The Exists check only avoids a redundant call, because CreateDirectory also succeeds
            ' when the folder is already there.
            If Directory.Exists(dir2) = False Then
                Directory.CreateDirectory(dir2)
            End If

            ' The random number is part of the file name, and the same string rebuilds the path at
            ' print time, so both concatenations must stay identical.
            Dim RandomNo As String = RandomNumber(9999999).ToString
            Dim doc As Xceed.Document.NET.Document
            ' DocX.Create builds the document in memory, and nothing reaches the disk until
            ' doc.Save further down.
            doc = DocX.Create("C:/Labels/Label_" & RandomNo & ".doc")

            ' iCount counts only invoices that produce labels. Skipped rows hit Continue For
            ' before the increment at the end of the loop body, so the first included invoice
            ' never gets a leading section break.
            Dim iCount As Integer = 1
            ' Every row of pubDt is read as a typed invoice row. Pieces, totals, payment flags,
            ' barcode and notes all come from it.
            For Each row As DAL2.InvoicesRow In pubDt.Rows
                ' A row is skipped only when both Pieces and InvoiceTotal are zero. A row with a
                ' total but zero pieces still gets a table inserted below, and that table stays
                ' empty because BoxesCount becomes 0.
                If row.Pieces = 0 And row.InvoiceTotal = 0 Then
                    Continue For
                End If
                ' A section break separates this invoice's labels from the previous invoice's, so
                ' none follows the last one.
                If iCount > 1 Then doc.InsertSectionPageBreak()
                ' These defaults are what the labels print when a lookup or a payment flag
                ' supplies nothing. RouteTxt keeps its not-available text when the customer has no
                ' route row.
                Dim Address As String = ""
                Dim PaymentText As String = ""
                Dim PiecesText As String = "طرد:"
                Dim CustName As String = ""




                Dim Invoice As String = "فاتورة : "
                Dim RouteTxt As String = "R: غير متوفر"

                ' Cheque wins over Cash because of the ElseIf. PaymentText is always empty at this
                ' point, so only the first branch of each inner If runs. The "#.###" format prints
                ' up to three decimals with no leading zero, so 1500 gives "1500", 0.75 gives
                ' ".75" and 0 gives an empty amount.
                If row.Cheque Then
                    If PaymentText.Trim.Length = 0 Then
                        PaymentText = "شيك:" & row.ChequeVAl.ToString("#.###") & " - " & row.ChequeDate.ToString("dd/MM/yyyy")
                    Else
                        PaymentText = PaymentText & ",شيك:" & row.ChequeVAl.ToString("#.###") & " - " & row.ChequeDate.ToString("dd/MM/yyyy")
                    End If

                ElseIf row.Cash Then
                    If PaymentText.Trim.Length = 0 Then
                        PaymentText = "كاش:" & row.CashVal.ToString("#.###")
                    Else
                        PaymentText = PaymentText & ",كاش:" & row.CashVal.ToString("#.###")
                    End If

                End If
                ' Only the first route row is used. For example, RouteID 4 with Name "North" gives
                ' "R: 4 North".
                Dim taRoutes As New CustomerRoutesTableAdapter
                Dim dtRoutes As DAL2.CustomerRoutesDataTable = taRoutes.GetDataBy_CustomerIDinClient(row.CustomerID)
                If dtRoutes.Rows.Count > 0 Then RouteTxt = "R: " & dtRoutes(0).RouteID.ToString & " " & dtRoutes(0).Name
                ' Any lookup failure is swallowed, and Address keeps its empty default. The same
                ' lookup is repeated after the table is created.
                Try
                    Dim taCustomers As New CustomersTableAdapter
                    Dim dt = taCustomers.GetDataBy_ID(row.CustomerID)
                    If dt.Rows.Count > 0 Then
                        Address = dt(0).cAddress
                    End If
                Catch ex As Exception
                End Try

                ' With InvoiceNo 123, Invoice becomes the invoice prefix followed by "123". It is
                ' appended later after a " - " separator.
                Invoice = Invoice & row.InvoiceNo.ToString

                Dim imagePath As String
                ' The path returned for the barcode text is reused for every label of this
                ' invoice. Each label still calls doc.AddImage on it, so each one gets its own
                ' image and picture.
                imagePath = getBarcode(row.Barcode.ToString)
                Dim bcodeNUM As String = row.Barcode.ToString()
                ' Orientation is set again for each invoice, right after any section break
                ' inserted for it.
                doc.PageLayout.Orientation = Orientation.Portrait ' just set orientation
                ' The value of Settings row ID 7 is converted to Boolean. A missing row yields 0,
                ' which gives the shorter layout without route and notes rows. The Settings query
                ' runs once per invoice, and twice when the row exists.
                Dim RouteAppear As Boolean = If(New SettingsTableAdapter().GetDataBy_ID(7).Rows.Count > 0, New SettingsTableAdapter().GetDataBy_ID(7)(0).sValue, 0)
                ' The route layout uses a taller page and a wider left margin than the plain one,
                ' to make room for the route and notes rows.
                If RouteAppear Then
                    doc.MarginTop = 2.88
                    doc.MarginBottom = 0
                    doc.MarginLeft = 15.12
                    doc.MarginRight = 3.6
                    doc.PageWidth = 180
                    doc.PageHeight = 155
                Else
                    doc.MarginTop = 2.16
                    doc.MarginBottom = 0
                    doc.MarginLeft = 10.08
                    doc.MarginRight = 3.6
                    doc.PageWidth = 170.07
                    doc.PageHeight = 113.3
                End If


                ' This first table is filled by the first pass of the label loop. Each later label
                ' gets a fresh table inserted at the end of the previous pass.
                Dim t As Xceed.Document.NET.Table
                If RouteAppear Then
                    ' The row count must match RouteAppear, because rows 6 and 7 are filled only in
                    ' the 8-row layout. Every InsertTable call below repeats this same choice.
                    t = doc.InsertTable(8, 2)
                Else
                    t = doc.InsertTable(6, 2)
                End If


                t.AutoFit = AutoFit.ColumnWidth

                ' PiecesNum holds the piece number printed on the current label. It never exceeds
                ' row.Pieces.
                Dim PiecesNum As Integer = 1
                ' This transparent border hides cell edges. The visible lines are set with
                ' explicit black borders.
                Dim border As New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Transparent)

                ' This second customer lookup repeats the earlier one, and failures again leave
                ' Address unchanged.
                Try
                    Dim taCustomers As New CustomersTableAdapter
                    Dim dt = taCustomers.GetDataBy_ID(row.CustomerID)
                    If dt.Rows.Count > 0 Then
                        Address = dt(0).cAddress
                    End If
                Catch ex As Exception
                End Try
                CustName = row.CustomerName
                ' With Pieces 3 and ExtraBarcode 1 the loop makes 4 labels. With Pieces 0 it makes
                ' none, whatever ExtraBarcode is. IIf evaluates both branches, but both are plain
                ' arithmetic here.
                Dim BoxesCount As Integer = IIf(row.Pieces = 0, 0, row.Pieces + ExtraBarcode)


                ' Each pass fills table t in full and, unless it is the last label, opens a new
                ' page and a new table for the next pass.
                For i As Integer = 1 To BoxesCount

                    ' Row 0 keeps its two cells. Cell 0 holds the fixed "HLT" text at width 50,
                    ' with a black right edge and a thicker black bottom edge. Cell 1 holds the
                    ' client name typed in txtClientName, laid out right-to-left.
                    t.Rows(0).Cells(0).Paragraphs(0).Append("HLT").Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                    t.Rows(0).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(0).Cells(0).Paragraphs(0).Alignment = Alignment.center
                    t.Rows(0).Cells(0).MarginLeft = 5
                    t.Rows(0).Cells(0).Width = 50
                    t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                    t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                    t.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                    t.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.left
                    t.Rows(0).Cells(1).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(0).Cells(1).SetDirection(Direction.RightToLeft)
                    t.Rows(0).Cells(1).MarginRight = 5
                    t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                    t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                    ' After MergeCells, the merged cell is left with a trailing paragraph.
                    ' Removing it leaves Paragraphs(0) as the only place for the text. The same
                    ' merge-then-remove pattern repeats for the following rows.
                    t.Rows(1).MergeCells(0, 1)
                    t.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                    t.Rows(1).Cells(0).Paragraphs(0).Append(CustName).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                    t.Rows(1).Cells(0).SetDirection(Direction.RightToLeft)
                    t.Rows(1).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(1).Cells(0).Paragraphs(0).Bold()
                    t.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    ' The thicker black top edge on row 1 draws the line under the header row.
                    t.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.six, 1, Color.Black))


                    ' With Pieces 3 and ExtraBarcode 1, i runs 1 to 4 and PiecesNum is 1, 2, 3, 3.
                    ' The extra label repeats the last piece number instead of showing 4.
                    If i < row.Pieces Then
                        PiecesNum = i
                    Else
                        PiecesNum = row.Pieces

                    End If
                    ' Row 2 shows the total before the piece number. With Pieces 3, i 2 and
                    ' InvoiceNo 123 it reads the pieces prefix, "3/2", then " - " and the invoice
                    ' text.
                    t.Rows(2).MergeCells(0, 1)
                    t.Rows(2).Cells(0).Paragraphs.Last.Remove(False)


                    'INvoice No
                    t.Rows(2).Cells(0).Paragraphs(0).Append(PiecesText.Trim & row.Pieces.ToString & "/" & PiecesNum).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Alignment.center
                    t.Rows(2).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(2).Cells(0).Paragraphs(0).Bold()

                    t.Rows(2).Cells(0).Paragraphs(0).Append(" - " & Invoice.ToString.Trim).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Alignment.center



                    t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                    ' A new image is added for every label, even though the file path is the same
                    ' for all labels of this invoice.
                    Dim BarCodeImg As Image = doc.AddImage(imagePath)
                    Dim BarcodePicture As Picture = BarCodeImg.CreatePicture()
                    ' The barcode picture is fixed at 110 by 15, whatever size the image file has.
                    BarcodePicture.Width = 110
                    BarcodePicture.Height = 15
                    t.Rows(3).MergeCells(0, 1)
                    t.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                    t.Rows(3).Cells(0).Paragraphs(0).AppendPicture(BarcodePicture).Alignment = Alignment.center
                    t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                    t.Rows(4).MergeCells(0, 1)
                    t.Rows(4).Cells(0).Paragraphs.Last.Remove(False)
                    ' The barcode digits print under the picture at 9 points, while the controlled
                    ' and refund labels use 10.
                    t.Rows(4).Cells(0).Paragraphs(0).Append(bcodeNUM).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(9).Alignment = Alignment.center
                    t.Rows(4).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                    t.Rows(5).MergeCells(0, 1)
                    t.Rows(5).Cells(0).Paragraphs.Last.Remove(False)
                    ' The payment row is blank when neither Cheque nor Cash is set, or when the
                    ' amount formats to an empty string.
                    t.Rows(5).Cells(0).Paragraphs(0).Append(PaymentText.Trim).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                    t.Rows(5).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                    t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                    t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                    t.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                    ' Rows 6 and 7 exist only in the 8-row table, so this block must stay under
                    ' the same RouteAppear test that chose the table size. Notes are printed
                    ' right-to-left.
                    If RouteAppear Then
                        t.Rows(6).MergeCells(0, 1)
                        t.Rows(6).Cells(0).Paragraphs.Last.Remove(False)
                        t.Rows(6).Cells(0).Paragraphs(0).Append(RouteTxt).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                        t.Rows(6).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                        t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        t.Rows(6).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))


                        t.Rows(7).MergeCells(0, 1)
                        t.Rows(7).Cells(0).Paragraphs.Last.Remove(False)
                        t.Rows(7).Cells(0).Paragraphs(0).Append(row.Notes).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                        t.Rows(7).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                        t.Rows(7).Cells(0).Paragraphs(0).Direction = Direction.RightToLeft
                        t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        t.Rows(7).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                    End If
                    ' Inside this loop Pieces is above zero, so the bound equals BoxesCount. No
                    ' table is opened after the last label, which avoids a trailing empty page.
                    ' The page break is placed before a new empty paragraph, and that paragraph is
                    ' then removed, so only the break stays before the next table.
                    If i < row.Pieces + ExtraBarcode Then
                        doc.InsertParagraph().InsertPageBreakBeforeSelf()
                        doc.Paragraphs.Last.Remove(False)

                        If RouteAppear Then
                            t = doc.InsertTable(8, 2)
                        Else
                            t = doc.InsertTable(6, 2)
                        End If
                        t.AutoFit = AutoFit.ColumnWidth


                    End If

                Next


                ' Controlled invoices get two more labels in their own sections. The medicine
                ' header replaces the customer name, and the invoice and payment rows are left
                ' blank.
                If row.IsControled Then
                    doc.InsertSectionPageBreak()
                    ' PASSES 0 and 1 make exactly two identical labels. In the route layout their
                    ' rows 6 and 7 stay empty.
                    For PASSES As Integer = 0 To 1
                        Dim T4 As Table
                        If RouteAppear Then
                            T4 = doc.InsertTable(8, 2)
                        Else
                            T4 = doc.InsertTable(6, 2)
                        End If


                        T4.AutoFit = AutoFit.ColumnWidth
                        T4.Rows(0).Cells(0).Paragraphs(0).Append("HLT").Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Alignment.center
                        T4.Rows(0).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                        T4.Rows(0).Cells(0).Paragraphs(0).Alignment = Alignment.center
                        T4.Rows(0).Cells(0).MarginLeft = 5
                        T4.Rows(0).Cells(0).Width = 50
                        T4.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                        T4.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                        T4.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                        T4.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.left
                        T4.Rows(0).Cells(1).VerticalAlignment = VerticalAlignment.Bottom
                        T4.Rows(0).Cells(1).SetDirection(Direction.RightToLeft)
                        T4.Rows(0).Cells(1).MarginRight = 5
                        T4.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                        T4.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                        T4.Rows(1).MergeCells(0, 1)
                        T4.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                        ' The header text is printed at 18 points and bold, larger than any other
                        ' label text.
                        T4.Rows(1).Cells(0).Paragraphs(0).Append("ادوية مرصدة").Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(18).Alignment = Alignment.center
                        T4.Rows(1).Cells(0).SetDirection(Direction.RightToLeft)
                        T4.Rows(1).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                        T4.Rows(1).Cells(0).Paragraphs(0).Bold()
                        T4.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        T4.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)

                        T4.Rows(2).MergeCells(0, 1)
                        T4.Rows(2).Cells(0).Paragraphs.Last.Remove(False)
                        T4.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        T4.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)


                        ' As in the piece labels, each controlled label adds its own copy of the
                        ' barcode image.
                        Dim BarCodeImg As Image = doc.AddImage(imagePath)
                        Dim BarcodePicture As Picture = BarCodeImg.CreatePicture()
                        BarcodePicture.Width = 110
                        BarcodePicture.Height = 15
                        T4.Rows(3).MergeCells(0, 1)
                        T4.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                        T4.Rows(3).Cells(0).Paragraphs(0).AppendPicture(BarcodePicture).Alignment = Alignment.center
                        T4.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        T4.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                        T4.Rows(4).MergeCells(0, 1)
                        T4.Rows(4).Cells(0).Paragraphs.Last.Remove(False)
                        T4.Rows(4).Cells(0).Paragraphs(0).Append(bcodeNUM).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                        T4.Rows(4).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                        T4.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        T4.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)


                        ' Row 5 is merged without removing the trailing paragraph and never
                        ' receives text, so it only keeps the label's height.
                        T4.Rows(5).MergeCells(0, 1)

                        T4.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        T4.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                        ' A section break goes between the two controlled labels.
                        If PASSES = 0 Then doc.InsertSectionPageBreak()
                    Next
                End If
                ' Refund labels follow a page break, not a section break, so they stay in the same
                ' section as the labels before them. There is no Pieces = 0 guard here: Pieces 0
                ' with ExtraBarcode 1 still yields one refund label, and a total of 0 leaves this
                ' table empty.
                If row.IsRefund Then
                    doc.InsertParagraph().InsertPageBreakBeforeSelf()
                    doc.Paragraphs.Last.Remove(False)
                    If RouteAppear Then
                        t = doc.InsertTable(8, 2)
                    Else
                        t = doc.InsertTable(6, 2)
                    End If


                    ' With Pieces 2 and ExtraBarcode 1, z runs 1 to 3, giving three refund labels.
                    ' Unlike the piece labels, they carry no piece number.
                    For z As Integer = 1 To row.Pieces + ExtraBarcode
                        ' Each pass fills the table inserted before the loop or after the previous
                        ' label.
                        Dim T4 As Table = t


                        T4.AutoFit = AutoFit.ColumnWidth

                        T4.Rows(0).Cells(0).Paragraphs(0).Append("HLT").Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Alignment.center
                        T4.Rows(0).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                        T4.Rows(0).Cells(0).Paragraphs(0).Alignment = Alignment.center
                        T4.Rows(0).Cells(0).MarginLeft = 5
                        T4.Rows(0).Cells(0).Width = 50
                        T4.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                        T4.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                        T4.Rows(0).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                        T4.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.left
                        T4.Rows(0).Cells(1).VerticalAlignment = VerticalAlignment.Bottom
                        T4.Rows(0).Cells(1).SetDirection(Direction.RightToLeft)
                        T4.Rows(0).Cells(1).MarginRight = 5
                        T4.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)
                        T4.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(0).Cells(1).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, New Xceed.Document.NET.Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))


                        T4.Rows(1).MergeCells(0, 1)
                        T4.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                        ' The refund header takes row 1 at 18 points, in the same place the
                        ' controlled labels use for their header.
                        T4.Rows(1).Cells(0).Paragraphs(0).Append("مرتجع").Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(18).Alignment = Alignment.center
                        T4.Rows(1).Cells(0).SetDirection(Direction.RightToLeft)
                        T4.Rows(1).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                        T4.Rows(1).Cells(0).Paragraphs(0).Bold()
                        T4.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        T4.Rows(1).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)

                        T4.Rows(2).MergeCells(0, 1)
                        T4.Rows(2).Cells(0).Paragraphs.Last.Remove(False)
                        T4.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        T4.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(2).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)


                        ' Each refund label adds its own barcode image, the same way the other two
                        ' label types do.
                        Dim BarCodeImg As Image = doc.AddImage(imagePath)
                        Dim BarcodePicture As Picture = BarCodeImg.CreatePicture()
                        BarcodePicture.Width = 110
                        BarcodePicture.Height = 15
                        T4.Rows(3).MergeCells(0, 1)
                        T4.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                        T4.Rows(3).Cells(0).Paragraphs(0).AppendPicture(BarcodePicture).Alignment = Alignment.center
                        T4.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        T4.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(3).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                        T4.Rows(4).MergeCells(0, 1)
                        T4.Rows(4).Cells(0).Paragraphs.Last.Remove(False)
                        T4.Rows(4).Cells(0).Paragraphs(0).Append(bcodeNUM).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                        T4.Rows(4).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                        T4.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        T4.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(4).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)


                        T4.Rows(5).MergeCells(0, 1)

                        T4.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Right, border)
                        T4.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Bottom, border)
                        T4.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Left, border)
                        T4.Rows(5).Cells(0).SetBorder(Xceed.Document.NET.TableCellBorderType.Top, border)

                        ' The customer name goes into row 5 at 18 points. Row 5 was merged without
                        ' removing its trailing paragraph, so the text lands in the first
                        ' paragraph.
                        T4.Rows(5).Cells(0).Paragraphs(0).Append(row.CustomerName).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(18).Alignment = Alignment.center
                        ' As in the piece loop, the next page and table are created only when
                        ' another refund label follows. This keeps the last refund label from
                        ' leaving an empty table behind.
                        If z < row.Pieces + ExtraBarcode Then
                            doc.InsertParagraph().InsertPageBreakBeforeSelf()
                            doc.Paragraphs.Last.Remove(False)
                            If RouteAppear Then
                                t = doc.InsertTable(8, 2)
                            Else
                                t = doc.InsertTable(6, 2)
                            End If
                        End If

                    Next
                End If
                ' The increment is only reached for invoices that passed the skip test. From then
                ' on it allows the section break before the next included invoice.
                iCount = iCount + 1

            Next

            ' Save writes every invoice's labels to the .doc path given at creation, in one file.
            doc.Save()
            Try

                ' Any printing error is swallowed without a message. The saved file stays in
                ' C:/Labels/ and can be opened or printed by hand.
                PrintWordDocument("C:/Labels/Label_" & RandomNo & ".doc")

            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
