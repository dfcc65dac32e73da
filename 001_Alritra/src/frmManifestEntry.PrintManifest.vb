' Supports the manifest-entry form: picking a customer from a list box, setting a cheque date from
' a day count, clearing the form for a new manifest, and printing a manifest. Printing selects the
' printer from stored settings and fetches the manifest's detail lines as JSON from the web
' service. It then writes an A4 PDF under C:/Labels with iTextSharp and passes the file to
' PrintPDf. The layout turns landscape, with a 13-column table, when any line carries a second
' invoice number. Several handlers share one rule: the alias-name controls are shown only while
' the customer number reads "1" and CustomerWsUse is set.
Imports System.Drawing.Printing
Imports System.IO
Imports ClosedXML
Imports ClosedXML.Excel
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Xceed.Words.NET
Imports Zen.Barcode
Partial Public Class frmManifestEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Word is driven by late binding, so member calls are resolved only at run time. The previous
    ''' ActivePrinter is kept and put back after PrintOut. On any error, including Word being
    ''' absent, the printer is put back, Word is quit and a message is shown.
    ''' </summary>
    Private Sub PrintWordDocument(ByVal Path As String)
        ' Both start as Nothing so the Catch can tell how far setup got: with no Word object there
        ' is nothing to quit, and with no saved printer there is nothing to restore.
        Dim oApp As Object = Nothing
        Dim oldprinter As Object = Nothing
        Try
            oApp = CreateObject("Word.Application")

            oApp.Visible = False
            oldprinter = oApp.ActivePrinter
            oApp.ActivePrinter = ""
            Dim Doc = oApp.Documents.Open(Path)
            Doc.ActiveWindow.Visible = False

            Doc.PrintOut()
            oApp.ActivePrinter = oldprinter
            ' The printer is restored before Close and Quit, so a failure in either still leaves
            ' it restored, and the Catch then quits Word again.
            Doc.Close()
            oApp.Quit()
        Catch ex As Exception
            If oApp IsNot Nothing Then
                If oldprinter IsNot Nothing Then oApp.ActivePrinter = oldprinter
                oApp.Quit()
            End If
            MessageBox.Show("خطا في استخدام الطابعة")
        End Try

    End Sub

    Private Sub lsbCustomers_DoubleClick(sender As Object, e As EventArgs) Handles lsbCustomers.DoubleClick
        ' A double-click that leaves no item selected changes nothing.
        If lsbCustomers.SelectedValue Is Nothing Then Exit Sub
        ' The name comes from the list's display text and the number from its SelectedValue, so
        ' both fields describe the same list item.
        txtCustomerName.Text = lsbCustomers.Text
        txtCustomerNo.Text = lsbCustomers.SelectedValue.ToString
        lsbCustomers.Visible = False
    End Sub

    Private Sub txtCustomerName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCustomerName.KeyDown
        Try
            ' Enter and Tab take the same path. The number is read first: with no selection,
            ' SelectedValue is Nothing and the Catch clears the number, so no earlier customer
            ' stays under the typed name.
            If e.KeyCode = Keys.Enter Then
                txtCustomerNo.Text = lsbCustomers.SelectedValue.ToString
                txtCustomerName.Text = lsbCustomers.Text
                lsbCustomers.Visible = False

                ' Customer number "1" with CustomerWsUse reveals the alias box, its label and the
                ' sub-customer combo, and sends focus to the alias. Any other number hides all
                ' three and sends focus to the package count. `And` evaluates both operands.
                If txtCustomerNo.Text = "1" And CustomerWsUse Then
                    txtCustomerAliasName.Visible = True
                    lblCustomerAliasName.Visible = True
                    cbSubCustomerName.Visible = True
                    txtCustomerAliasName.Focus()
                Else
                    txtCustomerAliasName.Visible = False
                    lblCustomerAliasName.Visible = False
                    cbSubCustomerName.Visible = False
                    txtPackagesCount.Focus()
                End If

            End If
            ' This block repeats the Enter block, so Tab commits the list selection the same way.
            If e.KeyCode = Keys.Tab Then
                txtCustomerNo.Text = lsbCustomers.SelectedValue.ToString
                txtCustomerName.Text = lsbCustomers.Text
                lsbCustomers.Visible = False

                If txtCustomerNo.Text = "1" And CustomerWsUse Then
                    txtCustomerAliasName.Visible = True
                    lblCustomerAliasName.Visible = True
                    cbSubCustomerName.Visible = True
                    txtCustomerAliasName.Focus()
                Else
                    txtCustomerAliasName.Visible = False
                    lblCustomerAliasName.Visible = False
                    cbSubCustomerName.Visible = False
                    txtPackagesCount.Focus()
                End If

            End If
        Catch ex As Exception
            txtCustomerNo.Text = ""
            MessageBox.Show("تاكد من ادخال اسم الزبون")
        End Try


        ' This runs after every key, not only Enter or Tab, and after a failed lookup. With the
        ' number cleared there, the alias controls end hidden. Unlike the blocks above, it leaves
        ' focus where it is.
        If txtCustomerNo.Text = "1" And CustomerWsUse Then
            txtCustomerAliasName.Visible = True
            lblCustomerAliasName.Visible = True
            cbSubCustomerName.Visible = True
        Else
            txtCustomerAliasName.Visible = False
            lblCustomerAliasName.Visible = False
            cbSubCustomerName.Visible = False
        End If
    End Sub

    Private Sub btnCompute_Click(sender As Object, e As EventArgs) Handles btnCompute.Click
        ' The day count must be present and numeric before it is added to today's date.
        If String.IsNullOrEmpty(txtDaysCount.Text) Then
            MessageBox.Show("ادخل عدد الايام")
            Exit Sub
        End If
        ' IsNumeric also accepts decimals, which CInt rounds to even: "2.5" becomes 2 and "3.5"
        ' becomes 4. A negative count gives a date in the past.
        If IsNumeric(txtDaysCount.Text) = False Then
            MessageBox.Show("ادخل عدد الايام")
            Exit Sub
        End If

        ' Today.Date has no time part, so the picker gets midnight. For example, entering "10"
        ' sets the cheque date ten days after today.
        Dim d = Today.Date
        d = d.AddDays(CInt(txtDaysCount.Text))
        dtpChequeDate.Value = d
    End Sub

    Private Sub lsbCustomers_SelectedValueChanged(sender As Object, e As EventArgs) Handles lsbCustomers.SelectedValueChanged
        ' Changing the list selection does not write txtCustomerNo. This check therefore uses the
        ' number last set by a double-click or key commit, not the newly highlighted item.
        If txtCustomerNo.Text = "1" And CustomerWsUse Then
            txtCustomerAliasName.Visible = True
            lblCustomerAliasName.Visible = True
            cbSubCustomerName.Visible = True
        Else
            txtCustomerAliasName.Visible = False
            lblCustomerAliasName.Visible = False
            cbSubCustomerName.Visible = False
        End If
    End Sub

    Private Sub lsbCustomers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lsbCustomers.SelectedIndexChanged
        ' This is the same visibility rule as the value-changed handler, applied when the index
        ' changes.
        If txtCustomerNo.Text = "1" And CustomerWsUse Then
            txtCustomerAliasName.Visible = True
            lblCustomerAliasName.Visible = True
            cbSubCustomerName.Visible = True
        Else
            txtCustomerAliasName.Visible = False
            lblCustomerAliasName.Visible = False
            cbSubCustomerName.Visible = False
        End If
    End Sub

    Private Sub lsbCustomers_Enter(sender As Object, e As EventArgs) Handles lsbCustomers.Enter

    End Sub

    Private Sub btnNewManifest_Click(sender As Object, e As EventArgs) Handles btnNewManifest.Click

        ' Clearing the detail ID label and the barcode starts a new detail line with no link to an
        ' earlier one.
        lblManifestDetailsID.Text = ""
        txtBarcode.Text = ""
        ' The package count for a new line defaults to "1". The manifest totals below default to
        ' "0".
        txtPackagesCount.Text = "1"

        txtCustomerNo.Text = ""
        txtInvoiceNo.Text = ""
        txtInvoiceNo2.Text = ""
        txtInvoiceNo3.Text = ""
        txtInvoiceNo4.Text = ""

        txtInvoiceAmount.Text = ""
        txtInvoiceAmount2.Text = ""
        txtInvoiceAmount3.Text = ""
        txtInvoiceAmount4.Text = ""
        txtManifestDetailsNote.Text = ""
        ' Each payment amount box is disabled alongside its unchecked box, so amounts start locked
        ' until their option is chosen.
        txtCashAmount.Enabled = False
        cbCash.Checked = False
        cbCheque.Checked = False
        dtpChequeDate.Enabled = False
        txtChequeAmount.Enabled = False
        cbCollecting.Checked = False
        txtCollectingAmount.Enabled = False
        cbrefrigerant.Checked = False
        cbControlled.Checked = False
        cbFragile.Checked = False
        cbRefund.Checked = False
        cbOnline.Checked = False
        cbStand.Checked = False
        cbStmp.Checked = False
        txtCustomerName.Text = ""
        txtCustomerNo.Text = ""
        txtCustomerAliasName.Text = ""
        lsbCustomers.Visible = False
        txtCashAmount.Text = ""
        txtDaysCount.Text = ""
        txtCollectingAmount.Text = ""

        cbExtraWeight.Checked = False
        txtExtraWeight.Enabled = False
        txtExtraWeight.Text = ""

        ' Editing buttons are hidden and add/close shown here. Later lines hide the editor groups
        ' and the add button again.
        btnUpdateManifestDetails.Visible = False
        btnNewManifestDetails.Visible = False
        btnCloseManifest.Visible = True
        btnAddManifestDetails.Visible = True

        txtNotes.Text = ""
        txtPackages.Text = "0"
        txtPieces.Text = "0"

        ' The date always uses the fixed dd/MM/yyyy pattern, whatever the machine's culture.
        txtManifestDate.Text = Today.Date.ToString("dd/MM/yyyy")
        txtClientName.Text = frmMain.ClientName

        txtManifestNo.Text = ""

        dgvPackages.DataSource = Nothing

        ' Only the create button remains, so the next step makes a manifest rather than updating
        ' one.
        btnCreateNewManifest.Visible = True
        btnUpdateManifest.Visible = False
        btnNewManifest.Visible = False

        gbManifestDetailsEditor.Visible = False
        gbPackagesList.Visible = False
        ' This later assignment is the one that stands: after a reset the add button is hidden,
        ' overriding the earlier True.
        btnAddManifestDetails.Visible = False
        ' The ID field and its label are reset together, so both show that no manifest is current.
        pubManifestID = -1
        lblManifestID.Text = ""
    End Sub

    Private Function CheckExtraInvoicesExists(ByVal MainjsonObject As JObject) As Boolean

        ' A missing ManifestDetailsList gives Nothing here, and reading Count then throws outside
        ' the loop's Try, so the caller sees the error.
        Dim jObjectArray = MainjsonObject("ManifestDetailsList")

        ' The method returns True at the first entry whose InvoiceNo2 converts to an integer above
        ' zero. Examples: "15" gives True, while "0" or "" are passed over. A missing key or
        ' non-numeric text in one entry is swallowed, and that entry counts as no extra invoice.
        For i As Integer = 0 To jObjectArray.Count - 1
            Try
                Dim jsonObject = DirectCast(MainjsonObject("ManifestDetailsList")(i), JObject)
                Dim val As String
                val = jsonObject("InvoiceNo2").ToString

                If Not String.IsNullOrEmpty(val) Then
                    ' CInt rounds, so "0.4" becomes 0 and is not counted, while "0.6" becomes 1
                    ' and is.
                    If CInt(val) > 0 Then
                        Return True
                    End If
                End If
            Catch ex As Exception

            End Try

        Next
        Return False

    End Function

    Private Sub btnPrintManifest_Click(sender As Object, e As EventArgs) Handles btnPrintManifest.Click
        ' A random number goes into the file name, so each print normally writes a fresh file. The
        ' delete only matters when the same number comes up again.
        Dim rnd = RandomNumber(999999999)
        Try
            If File.Exists("C:/Labels/Manifest" + rnd.ToString + ".pdf") Then
                File.Delete("C:/Labels/Manifest" + rnd.ToString + ".pdf")
            End If
        Catch ex As Exception

        End Try
        Try
            Dim ta = New DAL2TableAdapters.PrinterSettingsTableAdapter
            Dim dtPrinter = ta.GetData

            ' The printer name comes from the second settings row (index 1). With fewer rows, or a
            ' failure in SetDefaultPrinter, the message is shown and nothing is built. The printer
            ' is switched before the grid and manifest-number checks below.
            SetDefaultPrinter(dtPrinter(1).pValue)
        Catch ex As Exception
            MessageBox.Show("تأكد من اعدادات الطابعة و اختيار طابعة متصلة بالجهاز")
            Exit Sub
        End Try
        ' The empty check uses the on-screen grid. The printed lines come from the web-service
        ' response fetched next.
        If dgvPackages.Rows.Count = 0 Then
            MessageBox.Show("المانفيست فارغ لا يمكن الطباعة")
            Exit Sub
        End If
        If String.IsNullOrEmpty(txtManifestNo.Text) Then
            MessageBox.Show("اختر المانفيست ")
            Exit Sub
        End If

        Dim fs As FileStream = Nothing
        Try


            ' The manifest is identified by the label's text, which btnNewManifest_Click clears.
            Dim res As String = web.GetManifestDetails_By_ManifestID_ForPrint(UserName, Password, lblManifestID.Text)

            Dim resjSON = JObject.Parse(res)
            Dim courierName As String = ""
            ' Count here is the number of top-level properties, not of detail lines. If
            ' ManifestDetailsList is empty, indexing (0) throws and the Catch below shows the
            ' message. The courier name is taken from the first line only.
            If resjSON.Count > 0 Then
                courierName = resjSON("ManifestDetailsList")(0)("CourierName")
            End If

            If Not Directory.Exists("C:/Labels/") Then
                Directory.CreateDirectory("C:/Labels/")
            End If
            ' FileMode.Create replaces any file of the same name.
            fs = New FileStream("C:/Labels/Manifest" + rnd.ToString + ".pdf", FileMode.Create, FileAccess.Write)


            ' These margins are replaced by SetMargins before Open. The 160 top margin leaves room
            ' for the header table that the page event draws.
            Dim doc As iTextSharp.text.Document = New Document(PageSize.A4, 15, 5, 20, 0)
            Dim writer As PdfWriter = PdfWriter.GetInstance(doc, fs)

            writer.ViewerPreferences = PdfWriter.PageModeUseOutlines

            ' instance new events class to add header and footer
            Dim evnt As New clsReport.PDFevent
            evnt.StartColumnIndex = 0

            evnt.ManifestNo = txtManifestNo.Text
            evnt.pdfTable = getPageHeader(courierName)

            Dim addExtraPages As Boolean = CheckExtraInvoicesExists(resjSON)

            If (addExtraPages = True) Then
                ' Rotate swaps width and height to give landscape. It is set before Open, so the
                ' first page takes it too.
                doc.SetPageSize(PageSize.A4.Rotate())
            End If
            'Add font for unicode arabic
            Dim folder_path As String = Path.GetDirectoryName(Application.ExecutablePath)

            ' The font is loaded from the Font folder beside the executable. IDENTITY_H with
            ' embedding lets Arabic text render in the PDF.
            Dim bf As BaseFont = BaseFont.CreateFont(folder_path & "/Font/TAHOMA.TTF", BaseFont.IDENTITY_H, True)
            Dim bfArabic As New iTextSharp.text.Font(bf, 15, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
            evnt.MarginTop = 150
            ' The page event is attached before Open so the header is drawn on the first page as
            ' well.
            writer.PageEvent = evnt 'instance for event class and fill header and footer
            doc.SetMargins(10, 10, 160, 30)
            doc.Open()
            ' Only the main table depends on orientation. The second table is added after it in
            ' both cases.
            If (addExtraPages = True) Then
                doc.Add(getContentsGridViewHorizontalPage(resjSON))
            Else
                doc.Add(getContentsGridView(resjSON))

            End If

            doc.Add(getContentsGridView2)

            ' The document is closed first so the PDF is flushed into the stream before the stream
            ' itself is closed.
            doc.Close()
            fs.Close()
            writer.Close()
        Catch ex As Exception
            ' A failed build closes the file and is reported; nothing is opened.
            If fs IsNot Nothing Then fs.Close()
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        ' This step runs only when the build block above succeeded.
        Try
            PrintPDf("C:/Labels/Manifest" + rnd.ToString + ".pdf")
        Catch ex As Exception
            MessageBox.Show("خطا في عملية فتح الملف ")
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the landscape table: row number, barcode, customer, package pieces, invoice 1 number
    ''' and amount, cash, then number and amount for invoices 2 to 4. It shares the JSON shape used
    ''' by CheckExtraInvoicesExists.
    ''' </summary>
    Public Function getContentsGridViewHorizontalPage(ByVal MainjsonObject As JObject) As PdfPTable

        'Add font for unicode arabic
        Dim folder_path As String = Path.GetDirectoryName(Application.ExecutablePath)

        Dim bf As BaseFont = BaseFont.CreateFont(folder_path & "/Font/TAHOMA.TTF", BaseFont.IDENTITY_H, True)
        Dim bfArabic As New iTextSharp.text.Font(bf, 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)

        Dim count = 1

        ' An upper bound of 12 gives 13 entries, matching PdfPTable(13). iTextSharp rejects a
        ' width array whose length differs from the column count.
        Dim columnWidths(12) As Single
        columnWidths(0) = 3.0F
        columnWidths(1) = 9.0F
        columnWidths(2) = 15.0F
        columnWidths(3) = 7.0F
        columnWidths(4) = 8.0F
        columnWidths(5) = 9.0F
        columnWidths(6) = 8.0F
        columnWidths(7) = 7.0F
        columnWidths(8) = 9.0F
        columnWidths(9) = 7.0F
        columnWidths(10) = 9.0F
        columnWidths(11) = 7.0F
        columnWidths(12) = 9.0F

        ' Widths are relative and sum to 107. The customer column, at 15, gets about 14% of the
        ' page width, and the "#" column about 3%.
        Dim tbl As PdfPTable = New PdfPTable(13)
        tbl.SetWidths(columnWidths)

        tbl.WidthPercentage = 100 ' take all width of page
        tbl.SpacingAfter = 3 ' margin after table




        ' Header cells are grey and each sets right-to-left text. The table itself sets no run
        ' direction, so cells fill each row left to right in the order added, and "#" is the
        ' leftmost column.
        Dim Cell As PdfPCell = New PdfPCell(New Phrase(10.0F, "#", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)


        Cell = New PdfPCell(New Phrase(10.0F, "رقم الباركود", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)

        Cell = New PdfPCell(New Phrase(10.0F, "اسم الزبون", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)


        Cell = New PdfPCell(New Phrase(10.0F, "عدد الطرود", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)

        Cell = New PdfPCell(New Phrase(10.0F, "فاتورة رقم 1", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)


        Cell = New PdfPCell(New Phrase(10.0F, "قيمة فاتورة رقم 1", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)


        Cell = New PdfPCell(New Phrase(10.0F, "نقدي/كاش", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)

        Cell = New PdfPCell(New Phrase(10.0F, "فاتورة رقم 2", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)


        Cell = New PdfPCell(New Phrase(10.0F, "قيمة فاتورة رقم 2", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)

        Cell = New PdfPCell(New Phrase(10.0F, "فاتورة رقم 3", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)


        Cell = New PdfPCell(New Phrase(10.0F, "قيمة فاتورة رقم 3", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)


        Cell = New PdfPCell(New Phrase(10.0F, "فاتورة رقم 4", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)

        Cell = New PdfPCell(New Phrase(10.0F, "قيمة فاتورة رقم 4", bfArabic))
        Cell.VerticalAlignment = Element.ALIGN_CENTER
        Cell.BackgroundColor = New BaseColor(System.Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        Cell.Padding = 5
        Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        tbl.AddCell(Cell)


        Dim jObjectArray = MainjsonObject("ManifestDetailsList")

        ' Each detail line adds exactly 13 cells, one full row, in the same order as the header
        ' cells.
        For i As Integer = 0 To jObjectArray.Count - 1

            Dim jsonObject = DirectCast(MainjsonObject("ManifestDetailsList")(i), JObject)
            Dim BarcodeNo = jsonObject("BarcodeNo").ToString
            Dim CustomerName = ""
            Dim Address As String = ""
            Try
                ' The local customer address is looked up only when CustomerIDInClient is
                ' non-empty and CustomerName is blank. Any lookup error is ignored, leaving
                ' Address empty.
                If Not String.IsNullOrEmpty(jsonObject("CustomerIDInClient")) And jsonObject("CustomerName").ToString.Trim.Length = 0 Then
                    Dim selectedCustomer = New DAL2TableAdapters.CustomersTableAdapter

                    Dim selectedCustomerData = selectedCustomer.GetDataBy_ID(jsonObject("CustomerIDInClient"))

                    If selectedCustomerData.Rows.Count > 0 Then
                        Address = selectedCustomerData(0).cAddress
                    End If
                End If
            Catch ex As Exception

            End Try
            ' A blank CustomerName with a non-empty CustomerNameInClient prints that client name.
            ' Otherwise CustomerName is printed with " - " and the address appended. The address
            ' therefore appears only when both names are blank and the lookup found a row.
            If jsonObject("CustomerNameInClient").ToString.Length > 0 And jsonObject("CustomerName").ToString.Trim.Length = 0 Then
                CustomerName = jsonObject("CustomerNameInClient")
            Else
                CustomerName = jsonObject("CustomerName").ToString & IIf(Address.Length > 0, " - " & Address, "")
            End If

            Dim PackagePeices = jsonObject("PackagePeices").ToString
            Dim InvoiceNo = jsonObject("InvoiceNo").ToString
            ' These conversions sit outside any Try. A missing or non-numeric amount ends the
            ' whole table build, and the print handler's Catch reports it.
            Dim InvoiceAmount = CDbl(jsonObject("InvoiceAmount"))
            Dim CashAmount = CDbl(jsonObject("CashAmount"))
            Dim InvoiceNo2 = jsonObject("InvoiceNo2").ToString
            Dim InvoiceAmount2 = CDbl(jsonObject("InvoiceAmount2"))
            Dim InvoiceNo3 = jsonObject("InvoiceNo3").ToString
            Dim InvoiceAmount3 = CDbl(jsonObject("InvoiceAmount3"))
            Dim InvoiceNo4 = jsonObject("InvoiceNo4").ToString
            Dim InvoiceAmount4 = CDbl(jsonObject("InvoiceAmount4"))

            ' An invoice number of "0" is printed blank, but its amount is still formatted below.
            If InvoiceNo2 = "0" Then
                InvoiceNo2 = ""
            End If
            If InvoiceNo3 = "0" Then
                InvoiceNo3 = ""
            End If
            If InvoiceNo4 = "0" Then
                InvoiceNo4 = ""
            End If


            ' Data cells have no background. Only the customer-name cell sets right-to-left text.
            Cell = New PdfPCell(New Phrase(10.0F, count.ToString, bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)

            Cell = New PdfPCell(New Phrase(10.0F, BarcodeNo, bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)

            Cell = New PdfPCell(New Phrase(10.0F, CustomerName, bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            Cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
            tbl.AddCell(Cell)

            Cell = New PdfPCell(New Phrase(10.0F, PackagePeices, bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)


            Cell = New PdfPCell(New Phrase(10.0F, InvoiceNo, bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)

            ' "#.###" keeps up to three decimals and has no thousands separator. For example,
            ' 12.34567 prints "12.346", 1250.5 prints "1250.5", 0.5 prints ".5" and 0 prints an
            ' empty cell.
            Cell = New PdfPCell(New Phrase(10.0F, InvoiceAmount.ToString("#.###"), bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)

            Cell = New PdfPCell(New Phrase(10.0F, CashAmount.ToString("#.###"), bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)


            Cell = New PdfPCell(New Phrase(10.0F, InvoiceNo2, bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)

            Cell = New PdfPCell(New Phrase(10.0F, InvoiceAmount2.ToString("#.###"), bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)


            Cell = New PdfPCell(New Phrase(10.0F, InvoiceNo3, bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)

            Cell = New PdfPCell(New Phrase(10.0F, InvoiceAmount3.ToString("#.###"), bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)


            Cell = New PdfPCell(New Phrase(10.0F, InvoiceNo4, bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)

            Cell = New PdfPCell(New Phrase(10.0F, InvoiceAmount4.ToString("#.###"), bfArabic))
            Cell.VerticalAlignment = Element.ALIGN_CENTER
            Cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            Cell.Padding = 5
            tbl.AddCell(Cell)


            ' Row numbers start at 1 and rise by one for each detail line.
            count += 1

        Next
        ' This replaces the spacing of 3 set earlier and leaves a gap of 50 before the next table
        ' added to the document.
        tbl.SpacingAfter = 50 ' margin after table

        Return tbl
    End Function

End Class
