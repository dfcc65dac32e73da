Imports System.IO
Imports Newtonsoft.Json.Linq

''' <summary>
''' The offline manifest screen (frmEntry) over the local database, from the program's start.
''' </summary>
Public Class EntryTests

    ''' <summary>Two local customers and the user's barcode, as the customers and barcode screens leave them.</summary>
    Private Shared Sub Prepare(app As TestApp)
        ' Customers 41 and 42 and a Barcodes row whose first value, 1001, shows up as ClientID on
        ' stored invoices and whose second value is the base the automatic barcodes count up from
        ' (200000000000 gives 200000000001, then 200000000002).
        app.Execute("INSERT INTO Customers VALUES (41, 'صيدلية الريان', 'اربد'), (42, 'مركز السلام', 'عمان'); INSERT INTO Barcodes VALUES (1001, '200000000000')")
    End Sub

    ''' <summary>
    ''' Logs in before the screen is shown, because showing it loads the stored invoices into
    ''' dgvData; a second call after Close reloads the same rows from the database.
    ''' </summary>
    Private Shared Function OpenScreen(app As TestApp) As frmEntry
        app.Login()
        Dim form As New frmEntry
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Setting Text does not move focus, so Leave never fires by itself; OnLeave is raised by hand
    ''' so the screen looks up the customer before the other fields are filled and Add is clicked.
    ''' Cash defaults to False, which stores a cash value of 0.
    ''' </summary>
    Private Shared Sub AddInvoice(form As frmEntry, customerNo As String, invoiceNo As String, total As String, barcode As String, Optional cash As Boolean = False)
        form.txtCustomerNo.Text = customerNo
        Raise(form.txtCustomerNo, "OnLeave", EventArgs.Empty)
        form.txtInvoiceNo.Text = invoiceNo
        form.txtInvoiceTotal.Text = total
        form.cbCash.Checked = cash
        form.txtBarcode.Text = barcode
        form.btnAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Invoice 9001 for customer 41 (total 100, not cash) and invoice 9002 for customer 42 (total
    ''' 50, cash). In the grid that gives cash values 0 and 50, because only the cash invoice
    ''' carries its total.
    ''' </summary>
    Private Shared Function ScreenWithTwoInvoices(app As TestApp) As frmEntry
        Prepare(app)
        Dim form = OpenScreen(app)
        AddInvoice(form, "41", "9001", "100", "200000000001")
        AddInvoice(form, "42", "9002", "50", "200000000002", cash:=True)
        Return form
    End Function

    ''' <summary>
    ''' Joins grid columns 2, 3, 5 and 7 of each row with "|". Going by the assertions, these are
    ''' the invoice number, customer name, barcode and cash value, e.g.
    ''' "9002|&lt;name&gt;|200000000002|50".
    ''' </summary>
    Private Shared Function Rows(form As frmEntry) As String()
        Return form.dgvData.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", {2, 3, 5, 7}.Select(Function(c) Convert.ToString(r.Cells(c).Value)))).ToArray()
    End Function

    ''' <summary>
    ''' The lines must match in the live grid and again after the screen is closed and reopened. In
    ''' the table, OrderNo follows the order of adding (1, 2), both rows carry ClientID 1001, and
    ''' only 9002 has Cash True with CashVal 50. No message box may appear.
    ''' </summary>
    <Fact>
    Public Sub AddedInvoicesAreStoredAndLoadedAgain()
        Using app As New TestApp
            app.Run(Sub()
                        Dim form = ScreenWithTwoInvoices(app)
                        Assert.Equal({"9001|صيدلية الريان|200000000001|0", "9002|مركز السلام|200000000002|50"}, Rows(form))
                        form.Close()
                        Assert.Equal({"9001|صيدلية الريان|200000000001|0", "9002|مركز السلام|200000000002|50"}, Rows(OpenScreen(app)))
                    End Sub)
            Dim stored = app.Query("SELECT InvoiceNo, CustomerID, Barcode, Cash, CashVal, ClientID, OrderNo FROM Invoices ORDER BY InvoiceNo")
            Assert.Equal({"9001|41|200000000001|False|0|1001|1", "9002|42|200000000002|True|50|1001|2"}, stored.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
            Assert.Empty(app.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' With Settings ID 2 set to 1 and the barcode printer named 'BarcodePrinter', a refund invoice
    ''' gives two grid lines with the same values. Column 6 is 1 on the first and 0 on the second,
    ''' two print jobs reach the printer, yet only one Invoices row is stored.
    ''' </summary>
    <Fact>
    Public Sub RefundAddsAReturnLineBesideTheInvoiceAndBothArePrinted()
        Using app As New TestApp
            Prepare(app)
            app.Execute("UPDATE Settings SET sValue = 1 WHERE ID = 2; UPDATE PrinterSettings SET pValue = 'BarcodePrinter' WHERE ID = 1")
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        form.cbRefund.Checked = True
                        AddInvoice(form, "41", "9003", "70", "200000000003")
                        Assert.Equal({"9003|صيدلية الريان|200000000003|0", "9003|صيدلية الريان|200000000003|0"}, Rows(form))
                        Assert.Equal({"1", "0"}, form.dgvData.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(6).Value)))
                        ' The jobs are polled with WaitFor rather than counted at once, so the
                        ' assertion allows for printing that finishes after the click.
                        Assert.True(TestApp.WaitFor(Function() app.PrintedJobs("BarcodePrinter").Count = 2))
                    End Sub)
            Assert.Equal(1, app.Query("SELECT * FROM Invoices").Rows.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Six attempts in order; only the last is accepted. The 5-digit barcode gets the length
    ''' message. The 12-letter barcode gets the same message as the empty one. "4l" and "9OO4" hold
    ''' letters and are refused as a bad customer number and a bad invoice number. Pieces "two" is
    ''' stored as 1.
    ''' </summary>
    <Fact>
    Public Sub BadBarcodeOrNumbersAreRefusedAndBadPiecesBecomeOne()
        Using app As New TestApp
            Prepare(app)
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        AddInvoice(form, "41", "9004", "10", "12345")
                        AddInvoice(form, "41", "9004", "10", "ABCDEFGHIJKL")
                        AddInvoice(form, "41", "9004", "10", "")
                        AddInvoice(form, "4l", "9004", "10", "200000000004")
                        AddInvoice(form, "41", "9OO4", "10", "200000000004")
                        form.txtPieces.Text = "two"
                        AddInvoice(form, "41", "9004", "10", "200000000004")
                    End Sub)
            Assert.Equal({"يجب ان يكون عدد خانات الباركود 12 خانة فقط", "ادخل الباركود", "ادخل الباركود", "تأكد من ادخال رقم الزبون", "تأكد من ادخال رقم الفاتورة "}, app.Messages)
            Assert.Equal({"9004|1"}, app.Query("SELECT InvoiceNo, Pieces FROM Invoices").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        End Using
    End Sub

    ''' <summary>
    ''' With Settings ID 3 set to 1 and no Barcodes row, an empty barcode gives one message and no
    ''' line is added. Once the row exists, two empty-barcode adds get 200000000001 and
    ''' 200000000002, and neither shows a message.
    ''' </summary>
    <Fact>
    Public Sub AutomaticBarcodesFollowTheUsersCurrentBarcode()
        Using app As New TestApp
            Prepare(app)
            app.Execute("UPDATE Settings SET sValue = 1 WHERE ID = 3; DELETE FROM Barcodes")
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        ' Without the user's barcode there is none to give, and nothing is added.
                        AddInvoice(form, "41", "9005", "10", "")
                        Assert.Equal(0, form.dgvData.Rows.Count)
                        app.Execute("INSERT INTO Barcodes VALUES (1001, '200000000000')")
                        AddInvoice(form, "41", "9005", "10", "")
                        AddInvoice(form, "42", "9006", "20", "")
                    End Sub)
            Assert.Equal({"200000000001", "200000000002"}, app.Query("SELECT Barcode FROM Invoices ORDER BY InvoiceNo").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
            Assert.Equal({"يجب اضافة باركود من شاشة ادارة الباركود"}, app.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' Marking the invoice exported makes the search ask a yes/no question, answered through
    ''' app.Answer. No leaves the invoice field empty; Yes loads number, customer, name and total.
    ''' An unknown number, 404, gives the last message.
    ''' </summary>
    <Fact>
    Public Sub SearchFindsStoredInvoiceAndAsksBeforeReaddingAnExportedOne()
        Using app As New TestApp
            Prepare(app)
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        AddInvoice(form, "41", "9007", "35", "200000000007")
                        app.Execute("UPDATE Invoices SET IsExported = 1")
                        form.txtInvoiceNoSearch.Text = "9007"
                        ' Answer is set before each Enter press because the question is asked
                        ' during the key handling.
                        app.Answer = DialogResult.No
                        PressKey(form.txtInvoiceNoSearch, Keys.Enter)
                        Assert.Equal("", form.txtInvoiceNo.Text)
                        app.Answer = DialogResult.Yes
                        PressKey(form.txtInvoiceNoSearch, Keys.Enter)
                        Assert.Equal("9007|41|صيدلية الريان|35", String.Join("|", form.txtInvoiceNo.Text, form.txtCustomerNo.Text, form.txtCustomerName.Text, form.txtInvoiceTotal.Text))
                        form.txtInvoiceNoSearch.Text = "404"
                        form.btnSearch.PerformClick()
                    End Sub)
            Assert.Equal("رقم الفاتورة غير صحيح / فاتورة غير مسجلة", app.Messages.Last())
        End Using
    End Sub

    ''' <summary>
    ''' Clicking column 10 loads a line for editing and column 11 deletes one. After the update the
    ''' edited 9001 is the last grid row, so row 0 is then 9002. Deleting row 0 leaves one line, and
    ''' after reopening only 9001 is left.
    ''' </summary>
    <Fact>
    Public Sub EditUpdatesTheLineAndDeleteDropsIt()
        Using app As New TestApp
            app.Run(Sub()
                        Dim form = ScreenWithTwoInvoices(app)
                        ClickCell(form.dgvData, 10, 0)
                        Assert.Equal("9001|100", form.txtInvoiceNo.Text & "|" & form.txtInvoiceTotal.Text)
                        form.txtInvoiceTotal.Text = "130"
                        form.btnUpdate.PerformClick()
                        Assert.Equal("9001|صيدلية الريان|200000000001|0", Rows(form).Last())
                        ClickCell(form.dgvData, 11, 0)
                        Assert.Equal(1, form.dgvData.Rows.Count)
                        form.Close()
                        Assert.Equal({"9001|صيدلية الريان|200000000001|0"}, Rows(OpenScreen(app)))
                    End Sub)
            ' The barcode typed last was 9002's; the edited invoice keeps its own.
            Assert.Equal("130|200000000001", String.Join("|", app.Query("SELECT InvoiceTotal, Barcode FROM Invoices WHERE InvoiceNo = 9001").Rows(0).ItemArray))
            Assert.Contains("تم التعديل بنجاح", app.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' Clicking column 9 of row 1 prints only 9002's label, seen as a job file containing
    ''' Label_200000000002. Print all then sends every line as a single second job.
    ''' </summary>
    <Fact>
    Public Sub OneInvoiceOrAllArePrintedAsLabels()
        Using app As New TestApp
            ' Without setting 7 the labels take the six-row layout.
            app.Execute("UPDATE PrinterSettings SET pValue = 'BarcodePrinter' WHERE ID = 1; DELETE FROM Settings WHERE ID = 7")
            app.Run(Sub()
                        Dim form = ScreenWithTwoInvoices(app)
                        ClickCell(form.dgvData, 9, 1)
                        Assert.True(TestApp.WaitFor(Function() app.PrintedJobs("BarcodePrinter").Any(Function(f) f.Contains("Label_200000000002"))))
                        form.cbAdwyehMorsdeh.Checked = True
                        AddInvoice(form, "41", "9003", "60", "200000000003")
                        form.cbRefund.Checked = True
                        AddInvoice(form, "42", "9004", "70", "200000000004")
                        form.btnPrintAll.PerformClick()
                        Assert.True(TestApp.WaitFor(Function() app.PrintedJobs("BarcodePrinter").Count = 2))
                    End Sub)
            ' Of the two jobs, the print-all one is the one that is not the single-invoice label.
            Dim all As String = app.PrintedJobs("BarcodePrinter").Single(Function(f) Not f.Contains("Label_200000000002"))
            ' The job is a .docx, a zip package, so its body text is read from word/document.xml.
            ' It must hold 9001's barcode and 9002's cash text with the amount 50.
            Using zip = Compression.ZipFile.OpenRead(all), reader As New StreamReader(zip.GetEntry("word/document.xml").Open())
                Dim text = reader.ReadToEnd()
                Assert.Contains("200000000001", text)
                Assert.Contains("كاش:50", text)
            End Using
            ' One label a page: a piece label each, two controlled labels for 9003 and a return
            ' label for 9004, a single break between labels, none at the end and no empty table.
            Assert.Equal("TSTSTSTSTSTPT", TestApp.LabelLayout(all))
        End Using
    End Sub

    ''' <summary>
    ''' OnDialog scripts the customer popup: it types a search and selects, which leaves customer 42
    ''' on the screen. The click handler is not public, so it is invoked by reflection.
    ''' </summary>
    <Fact>
    Public Sub CustomerByNumberPopupAndOfferToAddAnUnknownOne()
        Using app As New TestApp
            Prepare(app)
            app.OnDialog(Of frmCustomerPopup)(Sub(popup)
                                                   popup.txtSearch.Text = "السلام"
                                                   popup.btnSelect.PerformClick()
                                               End Sub)
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        form.txtCustomerNo.Text = "41"
                        Raise(form.txtCustomerNo, "OnLeave", EventArgs.Empty)
                        Assert.Equal("صيدلية الريان", form.txtCustomerName.Text)
                        GetType(frmEntry).GetMethod("btnSearchForClient_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, {Nothing, EventArgs.Empty})
                        Assert.Equal("42|مركز السلام", form.txtCustomerNo.Text & "|" & form.txtCustomerName.Text)
                        ' Unknown customer 77 clears the number and asks whether to add it.
                        ' Exactly one customers screen is open afterwards, so the offer was taken.
                        form.txtCustomerNo.Text = "77"
                        Raise(form.txtCustomerNo, "OnLeave", EventArgs.Empty)
                        Assert.Equal("", form.txtCustomerNo.Text)
                        Assert.Single(Application.OpenForms.OfType(Of frmCustomers)())
                    End Sub)
            Assert.Equal({"رقم الزبون غير صحيح هل ترغب باضافته؟"}, app.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' Leaving the second invoice field looks up the stored invoice 9008 of customer 41 and copies
    ''' its total, 75. The unknown 9999 in the third field gives the only message.
    ''' </summary>
    <Fact>
    Public Sub ExtraInvoiceTotalComesFromTheCustomersStoredInvoice()
        Using app As New TestApp
            Prepare(app)
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        AddInvoice(form, "41", "9008", "75", "200000000008")
                        form.txtCustomerNo.Text = "41"
                        form.txtInvoiceNo2.Text = "9008"
                        Raise(form.txtInvoiceNo2, "OnLeave", EventArgs.Empty)
                        Assert.Equal("75", form.txtInvoiceTotal2.Text)
                        form.txtInvoiceNo3.Text = "9999"
                        Raise(form.txtInvoiceNo3, "OnLeave", EventArgs.Empty)
                    End Sub)
            Assert.Equal({"رقم الفاتورة غير صحيح"}, app.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' Ticking the cheque box copies the invoice total, 40, into the cheque amount. Compute sets
    ''' the private _dtpChequeDate picker, read by reflection, to today plus 10 days.
    ''' </summary>
    <Fact>
    Public Sub ChequeDateIsTodayPlusTheDays()
        Using app As New TestApp
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        form.txtInvoiceTotal.Text = "40"
                        form.cbCheque.Checked = True
                        Assert.Equal("40", form.txtChequeAmount.Text)
                        form.txtDaysCount.Text = "10"
                        form.btnCompute.PerformClick()
                        Dim picker = CType(GetType(frmEntry).GetField("_dtpChequeDate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(form), DateTimePicker)
                        Assert.Equal(Today.AddDays(10), picker.Value.Date)
                    End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Under en-US, the date 25/11/2026 has no 25th month, so both refund lines reading back as 25
    ''' November 2026 show the date is taken day first. After export the grid is empty, and the
    ''' stored manifest is number 5001 with 5 packages and status 2.
    ''' </summary>
    <Fact>
    Public Sub ExportSendsTheStoredManifestMarksLinesAndPrintsIt()
        Using app As New TestApp
            app.Execute("UPDATE PrinterSettings SET pValue = 'PaperPrinter' WHERE ID = 2")
            app.Run(Sub()
                        ' A machine that writes dates month first.
                        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                        Dim form = ScreenWithTwoInvoices(app)
                        ' A refund adds a return line that repeats its invoice's barcode.
                        form.cbRefund.Checked = True
                        form.txtInvoiceDate.Text = "25/11/2026"
                        AddInvoice(form, "41", "9003", "70", "200000000003")
                        form.cbExtraWeight.Checked = True
                        form.txtExtraWeight.Text = "2.5"
                        form.cbCollecting.Checked = True
                        form.txtCollectingAmount.Text = "12.5"
                        AddInvoice(form, "42", "9004", "30", "200000000004")
                        form.Close()
                        ' Opened again, the screen loads the stored invoices with the return line.
                        form = New frmEntry
                        form.Show()
                        Dim refunds = form.dgvData.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(2).Value) = "9003")
                        Assert.Equal({New Date(2026, 11, 25), New Date(2026, 11, 25)}, refunds.Select(Function(r) CDate(r.Cells(4).Value)))
                        form.btnExport.PerformClick()
                        Assert.Equal(0, form.dgvData.Rows.Count)
                    End Sub)
            ' The manifest is read back through app.Web by client 1001, which ties the sent lines
            ' to the client from the Barcodes row.
            Dim manifest = JObject.Parse(app.Web.GetManifests("1001", "1234"))("Manifests").Single()
            Assert.Equal("5001|5|2", String.Join("|", manifest("ManifestNo"), manifest("Packages"), manifest("ManifestStatusID")))
            Dim line = JObject.Parse(app.Web.GetManifest_By_ID("1001", "1234", "1"))("ManifestDetailsList").Single(Function(l) CStr(l("InvoiceNo")) = "9004")
            Dim notes = JObject.Parse(app.Web.GetManifestDetails_By_ID("1001", "1234", CStr(line("ID"))))("ManifestDetail")("ManifestNotes")
            ' Extra weight (4) and collecting (8) keep their amounts.
            Assert.Equal({"4=2.5", "8=12.5"}, notes.Select(Function(n) n("ManifestDetailsNotesID").ToString() & "=" & CDbl(n("nValue")).ToString(Globalization.CultureInfo.InvariantCulture)))
            ' Every stored invoice, the refund's included, is marked exported with ClientID 0. The
            ' current barcode moves on to the last one used, 200000000004.
            Assert.Equal({"True|0", "True|0", "True|0", "True|0"}, app.Query("SELECT IsExported, ClientID FROM Invoices").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1)))
            Assert.Equal("200000000004", app.Query("SELECT CurrentBarcode FROM Barcodes").Rows(0)(0))
            ' The manifest is written as a non-empty PDF under the test folder's C:/Labels and
            ' sent to the paper printer named in printer setting ID 2.
            Assert.True(New FileInfo(Directory.GetFiles(Path.Combine(app.Folder, "C:", "Labels"), "Manifest*.pdf").Single()).Length > 0)
            Assert.Contains("PaperPrinter", TestApp.DefaultPrinter())
        End Using
    End Sub

    ''' <summary>
    ''' The Excel button writes one workbook whose header has InvoiceNo in column 2 and whose rows 2
    ''' and 3 hold 9001 and 9002. It empties the grid, marks both invoices exported and moves the
    ''' current barcode to 200000000002.
    ''' </summary>
    <Fact>
    Public Sub ExcelExportWritesTheRowsAndClosesTheManifest()
        Using app As New TestApp
            app.Run(Sub()
                        Dim form = ScreenWithTwoInvoices(app)
                        form.btnExcel.PerformClick()
                        Assert.Equal(0, form.dgvData.Rows.Count)
                    End Sub)
            Using book As New ClosedXML.Excel.XLWorkbook(Directory.GetFiles(Path.Combine(app.Folder, "Excel")).Single())
                Dim sheet = book.Worksheet(1)
                Assert.Equal("InvoiceNo", sheet.Cell(1, 2).GetString())
                Assert.Equal({"9001", "9002"}, {sheet.Cell(2, 2).GetString(), sheet.Cell(3, 2).GetString()})
            End Using
            Assert.Equal({"True", "True"}, app.Query("SELECT IsExported FROM Invoices").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
            Assert.Equal("200000000002", app.Query("SELECT CurrentBarcode FROM Barcodes").Rows(0)(0))
            ' The manifest is printed without a manifest number, its page numbered.
            Dim pdf = Directory.GetFiles(Path.Combine(app.Folder, "C:", "Labels"), "Manifest*.pdf").Single()
            Assert.Equal({"Page 1 of 1"}, TestApp.PageNumbers(pdf))
        End Using
    End Sub

End Class
