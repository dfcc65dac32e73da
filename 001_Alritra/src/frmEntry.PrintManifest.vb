' Builds a shipment manifest as an A4 PDF and opens it, and handles keyboard flow and customer
' lookup on the entry form. The print click picks a random file name under C:/Labels and sets the
' printer from stored settings. It then writes a document whose page event holds the header table
' from getPageHeader; getContentsGridView adds one row per invoice in pubDt, and
' getContentsGridView2 adds the signature boxes. PrintPDf closes Acrobat processes and launches
' the finished file. Enter moves focus along the entry fields, and leaving the customer number
' runs the lookup.
Imports System
Imports System.Linq
Imports System.Windows.Forms
Imports ClosedXML.Excel
Imports System.IO
Imports System.Data
Imports System.Runtime.InteropServices


Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form


    Private Sub btnPrintManifest_Click(sender As Object, e As EventArgs) Handles btnPrintManifest.Click

        ' The same number is used for the delete, the write and the open, so all three steps work
        ' on one file, Manifest<number>.pdf.
        Dim number As Integer = RandomNumber(9999999)

        ' A file left over with the same number is removed first. A failed delete, for example
        ' when the file is still open, is ignored here; FileMode.Create below then either
        ' overwrites the file or throws into the build handler.
        Try
            If (System.IO.File.Exists("C:/Labels/Manifest" + number.ToString() + ".pdf")) Then
                System.IO.File.Delete("C:/Labels/Manifest" + number.ToString() + ".pdf")
            End If
        Catch ex As Exception

        End Try

        Try
            ' The printer name is read from the second row (index 1) of the settings table. With
            ' fewer than two rows, the index throws, the handler shows the message and the click
            ' stops before any PDF is written.
            Dim pDt = New DAL2TableAdapters.PrinterSettingsTableAdapter().GetData()
            SetDefaultPrinter(pDt(1).pValue)
        Catch ex As Exception
            MessageBox.Show("تأكد من اعدادات الطابعة و اختيار طابعة متصلة بالجهاز")
            Return
        End Try

        ' The empty check looks at the grid, while the tables below read their rows from pubDt.
        If dgvData.Rows.Count = 0 Then
            MessageBox.Show("المانفيست فارغ لا يمكن الطباعة")
            Return
        End If
        Dim fs As System.IO.FileStream = Nothing
        Try

            ' This fixed text is what getPageHeader puts in the courier cell.
            Dim CourierName As String = "غير محدد"
            Dim path As String = "C:/Labels/Manifest" + number.ToString() + ".pdf"
            ' CreateDirectory must run before the FileStream opens, or opening a path in a missing
            ' folder throws.
            If Not Directory.Exists("C:/Labels/") Then
                Directory.CreateDirectory("C:/Labels/")
            End If
            fs = New System.IO.FileStream(path, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            Dim document As iTextSharp.text.Document = New iTextSharp.text.Document(iTextSharp.text.PageSize.A4, 15.0F, 5.0F, 20.0F, 0.0F)
            Dim writer As iTextSharp.text.pdf.PdfWriter = iTextSharp.text.pdf.PdfWriter.GetInstance(document, fs)
            ' PageModeUseOutlines asks the viewer to open with the bookmarks panel shown.
            writer.ViewerPreferences = iTextSharp.text.pdf.PdfWriter.PageModeUseOutlines
            ' The page event object is attached to the writer below, so iText calls it as pages
            ' are built. It carries the header table from getPageHeader and the manifest number.
            Dim PDFevent = New clsReport.PDFevent()
            PDFevent.StartColumnIndex = 0
            ' lblManifestNo holds the number the export returned. It is empty after a print and in
            ' the Excel export, and Val then gives 0, which leaves the title empty.
            PDFevent.ManifestNo = Val(lblManifestNo.Text)
            PDFevent.pdfTable = getPageHeader(CourierName)

            Dim targetDirectory As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)

            Dim bf As iTextSharp.text.pdf.BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont(targetDirectory + "/Font/TAHOMA.TTF", iTextSharp.text.pdf.BaseFont.IDENTITY_H, iTextSharp.text.pdf.BaseFont.EMBEDDED)
            Dim notizFont As iTextSharp.text.Font = New iTextSharp.text.Font(bf, 15, iTextSharp.text.Font.Normal, iTextSharp.text.BaseColor.BLACK)
            PDFevent.MarginTop = 150.0F
            writer.PageEvent = PDFevent
            ' SetMargins runs before Open, so the first page already uses the 160-point top
            ' margin.
            document.SetMargins(20.0F, 20.0F, 160.0F, 30.0F)
            document.Open()
            document.Add(getContentsGridView())
            document.Add(getContentsGridView2())
            ' The document is closed before the stream so iText can flush the finished PDF into
            ' fs. Closing fs first would make document.Close fail.
            document.Close()
            fs.Close()
            writer.Close()

        Catch ex As Exception
            ' A failed build closes the file and is reported; nothing is opened.
            If fs IsNot Nothing Then fs.Close()
            MessageBox.Show(ex.Message)
            Return
        End Try

        Try
            ' The label is cleared only after the file opens; if PrintPDf throws, the label keeps
            ' its number.
            PrintPDf("C:/Labels/Manifest" + number.ToString() + ".pdf")
            lblManifestNo.Text = ""
        Catch ex As Exception
            MessageBox.Show("خطا في عملية فتح الملف ")
        End Try

    End Sub



    ''' <summary>
    ''' Builds the two-column signature block. One row holds the two captions and one row holds two
    ''' blank boxes.
    ''' </summary>
    Public Function getContentsGridView2() As iTextSharp.text.pdf.PdfPTable

        Dim targetDirectory As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)

        Dim bf As iTextSharp.text.pdf.BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont(targetDirectory + "/Font/TAHOMA.TTF", iTextSharp.text.pdf.BaseFont.IDENTITY_H, iTextSharp.text.pdf.BaseFont.EMBEDDED)
        Dim notizFont As iTextSharp.text.Font = New iTextSharp.text.Font(bf, 10, iTextSharp.text.Font.Normal, iTextSharp.text.BaseColor.BLACK)
        ' A 0.1-point font makes the placeholder "h" in the blank cells practically invisible. The
        ' text keeps each cell non-empty, while the padding sets its height.
        Dim notizFont4 As iTextSharp.text.Font = New iTextSharp.text.Font(bf, 0.1F, iTextSharp.text.Font.Normal, iTextSharp.text.BaseColor.BLACK)

        Dim invTable As iTextSharp.text.pdf.PdfPTable
        invTable = New iTextSharp.text.pdf.PdfPTable(2)
        invTable.WidthPercentage = 100
        invTable.SpacingAfter = 3
        Dim invCell As iTextSharp.text.pdf.PdfPCell

        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "التوقيع", notizFont))
        invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 5
        invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        invTable.AddCell(invCell)


        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "اسم المستلم ", notizFont))
        invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 5
        invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        invTable.AddCell(invCell)


        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "h", notizFont4))
        invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        ' Padding of 25 on every side makes each blank cell about 50 points tall, which leaves
        ' room for a handwritten entry.
        invCell.Padding = 25
        invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        invTable.AddCell(invCell)


        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "h", notizFont4))
        invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 25
        invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        invTable.AddCell(invCell)

        invTable.SpacingAfter = 10
        Return invTable
    End Function
    ''' <summary>
    ''' Builds the main manifest table: a shaded header row of seven captions, then one row per
    ''' invoice in pubDt, numbered from 1.
    ''' </summary>
    Public Function getContentsGridView() As iTextSharp.text.pdf.PdfPTable

        Dim targetDirectory As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)

        Dim bf As iTextSharp.text.pdf.BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont(targetDirectory + "/Font/TAHOMA.TTF", iTextSharp.text.pdf.BaseFont.IDENTITY_H, iTextSharp.text.pdf.BaseFont.EMBEDDED)
        Dim notizFont As iTextSharp.text.Font = New iTextSharp.text.Font(bf, 8, iTextSharp.text.Font.Normal, iTextSharp.text.BaseColor.BLACK)

        Dim cnt As Integer = 1
        ' The widths are relative: they sum to 105, so the first column gets 5/105 of the page
        ' width, about 4.8%, and the customer name gets 27/105, about 26%.
        Dim widths As Single() = {5, 15, 27, 10, 18, 15, 15}
        Dim invTable As iTextSharp.text.pdf.PdfPTable
        invTable = New iTextSharp.text.pdf.PdfPTable(7)
        invTable.SetWidths(widths)
        invTable.WidthPercentage = 100
        invTable.SpacingAfter = 3
        Dim invCell As iTextSharp.text.pdf.PdfPCell

        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "#", notizFont))
        invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 5
        invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        invTable.AddCell(invCell)


        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "رقم الباركود", notizFont))
        invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 5
        invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        invTable.AddCell(invCell)

        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "اسم الزبون", notizFont))
        invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 5
        invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        invTable.AddCell(invCell)

        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "عدد الطرود", notizFont))
        invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 5
        invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        invTable.AddCell(invCell)

        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "رقم الفاتورة", notizFont))
        invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 5
        invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        invTable.AddCell(invCell)

        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "قيمة الفاتورة", notizFont))
        invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 5
        invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        invTable.AddCell(invCell)

        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "نقدي/كاش", notizFont))
        invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 5
        invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        invTable.AddCell(invCell)


        ' pubDt is indexed as a typed Invoices table. With no rows the loop is skipped and only
        ' the caption row is emitted.
        For r As Integer = 0 To pubDt.Rows.Count - 1 Step 1
            Dim row As DAL2.InvoicesRow = pubDt(r)
            Dim barCode As String = row.Barcode.ToString()
            Dim custName As String = ""
            Dim custAddress As String = ""
            ' A failed customer lookup is swallowed so one bad row does not stop the whole table.
            Try
                Dim custDt = (New DAL2TableAdapters.CustomersTableAdapter).GetDataBy_ID(CStr(row.CustomerID))
                If custDt.Rows.Count > 0 Then
                    custAddress = custDt(0).cAddress
                End If
            Catch ex As Exception

            End Try


            ' A non-blank sub-customer replaces the customer name. A value of only spaces trims to
            ' length 0 and falls back to CustomerName.
            If row.SubCustomer.Trim.Length > 0 Then
                custName = row.SubCustomer
            Else
                custName = row.CustomerName
            End If

            Dim pieces As String = CStr(row.Pieces)
            Dim invoiceNo As String = CStr(row.InvoiceNo)
            Dim total As Double = CDbl(row.InvoiceTotal)
            ' Rows not marked as cash get 0 in the cash column.
            Dim cash As Double = CDbl(IIf(row.Cash, row.CashVal, 0))
            invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, cnt.ToString, notizFont))
            invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.Padding = 5
            invTable.AddCell(invCell)

            invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, barCode, notizFont))
            invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.Padding = 5
            invTable.AddCell(invCell)

            invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, custName, notizFont))
            invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.Padding = 5
            invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
            invTable.AddCell(invCell)

            invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, pieces, notizFont))
            invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.Padding = 5
            invTable.AddCell(invCell)

            invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, invoiceNo, notizFont))
            invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.Padding = 5
            invTable.AddCell(invCell)

            ' The "#.###" format rounds to at most three decimals and drops trailing zeros, so
            ' 1234.56789 prints as 1234.568 and 12.5 as 12.5. A zero value prints as an empty
            ' string, so non-cash rows show an empty cash cell.
            invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, total.ToString("#.###"), notizFont))
            invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.Padding = 5
            invTable.AddCell(invCell)

            invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, cash.ToString("#.###"), notizFont))
            invCell.VerticalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
            invCell.Padding = 5
            invTable.AddCell(invCell)


            ' cnt only numbers the output rows; it is not read from the data.
            cnt = cnt + 1
        Next

        ' The 50-point gap after the table separates it from the signature block that
        ' btnPrintManifest_Click adds next.
        invTable.SpacingAfter = 50



        Return invTable
    End Function

    ''' <summary>
    ''' Processes whose name contains "Acrobat" are ended before the file is launched. A process
    ''' that cannot be read or killed is skipped through the empty handler, so the loop goes on.
    ''' </summary>
    Private Sub PrintPDf(ByVal Path As String)
        For Each P As Process In Process.GetProcesses()
            Try
                If P.ProcessName.Contains("Acrobat") Then P.Kill()
            Catch ex As Exception

            End Try
        Next

        ' Process.Start with a file path opens the file with the application registered for .pdf.
        ' If this throws, the caller reports an open error.
        Process.Start(Path)
    End Sub

    ''' <summary>
    ''' Builds the header table that the page event carries: one row of five shaded cells (date,
    ''' client, courier, package count, piece total) and a full-width note row.
    ''' </summary>
    Public Function getPageHeader(ByVal CourierName As String) As iTextSharp.text.pdf.PdfPTable
        Dim targetDirectory As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)

        Dim bf As iTextSharp.text.pdf.BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont(targetDirectory + "/Font/TAHOMA.TTF", iTextSharp.text.pdf.BaseFont.IDENTITY_H, iTextSharp.text.pdf.BaseFont.EMBEDDED)
        Dim notizFont As iTextSharp.text.Font = New iTextSharp.text.Font(bf, 8, iTextSharp.text.Font.Normal, iTextSharp.text.BaseColor.BLACK)

        ' These relative widths sum to 99. The three text cells get 25 parts each and the two
        ' counters get 12 parts each.
        Dim widths As Single() = {25, 25, 25, 12, 12}
        Dim invTable As iTextSharp.text.pdf.PdfPTable
        invTable = New iTextSharp.text.pdf.PdfPTable(5)
        invTable.SetWidths(widths)
        invTable.WidthPercentage = 100
        invTable.SpacingAfter = 3
        Dim invCell As iTextSharp.text.pdf.PdfPCell

        ' The date is today's date when the PDF is built, not a stored manifest date.
        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "Manifest Date: " + Now.ToString("dd/MM/yyyy"), notizFont))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invCell.Padding = 5
        invTable.AddCell(invCell)

        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "Client Name: " + txtClientName.Text, notizFont))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        ' The cell reads right to left when the client name contains Arabic characters, and left
        ' to right otherwise.
        If clsReport.HasArabicCharacters(txtClientName.Text) Then
            invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        Else
            invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_LTR
        End If
        invCell.Padding = 5
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invTable.AddCell(invCell)

        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "Courier Name: " + CourierName, notizFont))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        If clsReport.HasArabicCharacters(txtClientName.Text) Then
            invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_RTL
        Else
            invCell.RunDirection = iTextSharp.text.pdf.PdfWriter.RUN_DIRECTION_LTR
        End If
        invCell.Padding = 5
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invTable.AddCell(invCell)

        ' The package count is the number of invoice rows, while Pcs is the sum of their Pieces.
        ' For example, three rows with 2, 1 and 4 pieces give Pkgs: 3 and Pcs: 7.
        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "Pkgs: " & pubDt.Rows.Count, notizFont))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 5
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invTable.AddCell(invCell)

        Dim pcsCount As Integer = 0
        For Each row As DAL2.InvoicesRow In pubDt.Rows
            pcsCount = pcsCount + row.Pieces
        Next
        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "Pcs: " + pcsCount.ToString, notizFont))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_CENTER
        invCell.Padding = 5
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invTable.AddCell(invCell)


        invCell = New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(10, "Note : ", notizFont))
        invCell.HorizontalAlignment = iTextSharp.text.pdf.PdfPCell.ALIGN_LEFT
        invCell.Padding = 5
        ' A colspan of 5 makes the note cell fill a whole row of the five-column table.
        invCell.Colspan = 5
        invCell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        invTable.AddCell(invCell)

        invTable.SpacingAfter = 10

        Return invTable

    End Function

    ''' <summary>
    ''' Enter moves focus along the entry order: customer number, customer name, invoice number,
    ''' invoice total, then pieces.
    ''' </summary>
    Private Sub txtCustomerNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustomerNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCustomerName.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Runs when focus leaves the customer number field. An empty or non-integer value returns
    ''' without changing anything.
    ''' </summary>
    Private Sub CheckCustomerNo()
        If String.IsNullOrEmpty(txtCustomerNo.Text) Then
            Return
        End If

        If Not Integer.TryParse(txtCustomerNo.Text, Nothing) Then
            Return
        End If

        ' Integer.TryParse refuses input such as "12.7" or a number outside the Integer range, so
        ' CInt below only sees a whole number.
        Dim dt As DAL2.CustomersDataTable = New DAL2TableAdapters.CustomersTableAdapter().GetDataBy_ID(CStr(CInt(txtCustomerNo.Text)))
        ' A match fills the name and hides the suggestion list. Otherwise both fields are cleared
        ' and focus returns to the number field.
        If dt.Rows.Count > 0 Then
            txtCustomerName.Text = dt(0).cName
            lsbCustomers.Visible = False
            Return
        End If
        txtCustomerName.Text = String.Empty
        txtCustomerNo.Text = String.Empty
        txtCustomerNo.Focus()

        ' Show opens the customer form without waiting for it, so this lookup does not rerun when
        ' that form closes.
        If MsgBox("رقم الزبون غير صحيح هل ترغب باضافته؟", MsgBoxStyle.YesNo, "تنبيه ") = MsgBoxResult.Yes Then
            Dim f As New frmCustomers
            f.Show()
        End If
    End Sub


    Private Sub lsbCustomers_DoubleClick(sender As Object, e As EventArgs) Handles lsbCustomers.DoubleClick
        ' The list's display text becomes the name and its SelectedValue becomes the number.
        txtCustomerName.Text = lsbCustomers.Text
        txtCustomerNo.Text = lsbCustomers.SelectedValue.ToString()
        lsbCustomers.Visible = False
    End Sub
    Private Sub txtCustomerName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCustomerName.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtInvoiceNo.Focus()
        End If
    End Sub

    Private Sub txtInvoiceTotal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvoiceTotal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPieces.Focus()
        End If
    End Sub

    Private Sub txtCustomerNo_Leave(sender As Object, e As EventArgs) Handles txtCustomerNo.Leave
        CheckCustomerNo()
    End Sub
    Private Sub txtCustomerNo_KeyDown_1(sender As Object, e As KeyEventArgs)

    End Sub
    Private Sub z(sender As Object, e As EventArgs)

    End Sub
    Private Sub txtInvoiceNo_KeyDown_1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvoiceNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtInvoiceTotal.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The barcode and cash amount fields both end the entry: Enter moves focus to the Add button.
    ''' </summary>
    Private Sub txtBarcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnAdd.Focus()
        End If

    End Sub
    Private Sub txtCashAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCashAmount.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnAdd.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Returns the form to add mode, so Update is hidden and Add is shown before EmptyFields clears
    ''' the inputs.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        btnUpdate.Visible = False
        btnAdd.Visible = True
        EmptyFields()

    End Sub


End Class
