Imports System.IO
Imports Newtonsoft.Json.Linq

''' <summary>
''' The online manifest screen against the courier service stand-in, from the program's start.
''' </summary>
Public Class ManifestEntryTests

    ''' <summary>
    ''' Logs in to set up what the program does at start, then shows the manifest screen directly
    ''' rather than through a menu. The main window that Login returns is not used.
    ''' </summary>
    Private Shared Function OpenScreen(app As TestApp) As frmManifestEntry
        app.Login()
        Dim form As New frmManifestEntry
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Setting the customer number does not look the customer up. The Leave event is raised through
    ''' OnLeave so the name is filled, as when focus moves on, before the line is added.
    ''' </summary>
    Private Shared Sub AddLine(form As frmManifestEntry, customerNo As String, barcode As String, invoiceNo As String, amount As String)
        form.txtCustomerNo.Text = customerNo
        Raise(form.txtCustomerNo, "OnLeave", EventArgs.Empty)
        form.txtBarcode.Text = barcode
        form.txtInvoiceNo.Text = invoiceNo
        form.txtInvoiceAmount.Text = amount
        form.btnAddManifestDetails.PerformClick()
    End Sub

    ''' <summary>A new manifest with two lines: customers 2 and 3, invoices 501 and 502.</summary>
    Private Shared Function ScreenWithTwoLines(app As TestApp) As frmManifestEntry
        Dim form = OpenScreen(app)
        form.btnCreateNewManifest.PerformClick()
        AddLine(form, "2", "100000000001", "501", "120")
        AddLine(form, "3", "100000000002", "502", "80.5")
        Return form
    End Function

    Private Shared Function Manifest(app As TestApp, id As String) As JObject
        ' Reads a manifest by ID from the service as user 1001 with password 1234 and parses the
        ' JSON it returns.
        Return JObject.Parse(app.Web.GetManifest_By_ID("1001", "1234", id))
    End Function

    Private Shared Sub UsePrinters(app As TestApp)
        ' Row 1 is set to the barcode printer and row 2 to the paper printer, in one call holding
        ' two statements.
        app.Execute("UPDATE PrinterSettings SET pValue = 'BarcodePrinter' WHERE ID = 1; UPDATE PrinterSettings SET pValue = 'PaperPrinter' WHERE ID = 2")
    End Sub

    ''' <summary>
    ''' Word files are zip archives whose body is word/document.xml. Reading that entry as text lets
    ''' tests search labels and print jobs for barcodes and names.
    ''' </summary>
    Private Shared Function DocumentText(file As String) As String
        Using zip = Compression.ZipFile.OpenRead(file), reader As New StreamReader(zip.GetEntry("word/document.xml").Open())
            Return reader.ReadToEnd()
        End Using
    End Function

    <Fact>
    Public Sub CreateManifestAndAddTwoLines()
        Using app As New TestApp
            app.Run(Sub()
                        Dim form = ScreenWithTwoLines(app)
                        ' The first manifest made gets number 5001 and ID 1, which is why its
                        ' lines are read back by ID "1" after the run.
                        Assert.Equal("5001", form.txtManifestNo.Text)
                        Assert.Equal(2, form.dgvPackages.Rows.Count)
                        Assert.Equal("1", form.lblManifestID.Text)
                    End Sub)
            Dim lines = Manifest(app, "1")("ManifestDetailsList")
            Assert.Equal({"501", "502"}, lines.Select(Function(l) CStr(l("InvoiceNo"))))
            ' Customer 2's name is in Arabic and customer 3's in English. Both come from the
            ' lookup on leaving the number field.
            Assert.Equal({"صيدلية علي", "Ali Medical Store"}, lines.Select(Function(l) CStr(l("CustomerNameInClient"))))
            ' 80.5 checks that the amount is stored with its fraction.
            Assert.Equal(80.5, CDbl(lines(1)("InvoiceAmount")))
        End Using
    End Sub

    <Fact>
    Public Sub LineChecksRefuseBadInputBeforeAnyManifestIsMade()
        Using app As New TestApp
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        form.btnCreateNewManifest.PerformClick()
                        ' Three lines are refused in turn: an empty invoice number, a 4-digit
                        ' barcode where 12 are needed, and a ticked cheque with no cheque amount.
                        ' An empty manifest list afterwards shows that clicking create made
                        ' nothing on the service before a line passed.
                        AddLine(form, "2", "100000000001", "", "120")
                        AddLine(form, "2", "1234", "501", "120")
                        form.cbCheque.Checked = True
                        AddLine(form, "2", "100000000001", "501", "120")
                    End Sub)
            Assert.Equal({"تأكد من رقم الفاتورة", "يجب ان يكون عدد خانات الباركود 12 خانة فقط", "ادخل قيمة الشيك"}, app.Messages)
            Assert.Empty(JObject.Parse(app.Web.GetManifests("1001", "1234"))("Manifests"))
        End Using
    End Sub

    <Fact>
    Public Sub AutomaticBarcodeAndLabelPrintedOnAdd()
        Using app As New TestApp
            ' With settings 2 and 3 on, the test expects a barcode already filled after create and
            ' a label printed on add.
            app.Execute("UPDATE Settings SET sValue = 1 WHERE ID IN (2, 3)")
            UsePrinters(app)
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        form.btnCreateNewManifest.PerformClick()
                        Assert.Equal("100000000001", form.txtBarcode.Text)
                        AddLine(form, "2", form.txtBarcode.Text, "601", "50")
                        ' After the add, the next number is offered. Refreshing with the field
                        ' blank for another customer offers the same unused number again.
                        Assert.Equal("100000000002", form.txtBarcode.Text)
                        form.txtCustomerNo.Text = "3"
                        form.txtBarcode.Text = ""
                        form.btnRefreshBarcode.PerformClick()
                        Assert.Equal("100000000002", form.txtBarcode.Text)
                        form.btnClear.PerformClick()
                        Assert.Equal("", form.txtCustomerNo.Text)
                        ' Printing does not finish within the click, so WaitFor polls until a
                        ' barcode printer job contains the first barcode.
                        Assert.True(TestApp.WaitFor(Function() app.PrintedJobs("BarcodePrinter").Any(Function(f) f.Contains("100000000001"))))
                    End Sub)
            ' Labels and barcode images are looked for under the test app's folder, in a subfolder
            ' named "C:". The label's file name starts with its barcode, and its text holds the
            ' customer's name.
            Dim label As String = Directory.GetFiles(Path.Combine(app.Folder, "C:", "Labels"), "Label_100000000001*").Single()
            Assert.Contains("صيدلية علي", DocumentText(label))
            Assert.True(File.Exists(Path.Combine(app.Folder, "C:", "Barcodes", "barcode_100000000001.jpg")))
        End Using
    End Sub

    <Fact>
    Public Sub FailedServiceCallsAreShownAndTheLineIsAddedOnceTheServiceIsBack()
        Using app As New TestApp
            app.Execute("UPDATE Settings SET sValue = 1 WHERE ID = 3")
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        form.btnCreateNewManifest.PerformClick()
                        AddLine(form, "2", form.txtBarcode.Text, "501", "10")
                        ' With the service stopped, the refresh and the add are expected to fail
                        ' with messages. After Start on the same port, the same line is added,
                        ' giving two rows.
                        app.Service.Stop()
                        form.btnRefreshBarcode.PerformClick()
                        AddLine(form, "3", "100000000002", "502", "20")
                        app.Service.Start(app.Port)
                        AddLine(form, "3", "100000000002", "502", "20")
                        Assert.Equal(2, form.dgvPackages.Rows.Count)
                    End Sub)
            Assert.Equal(3, app.Messages.Count)
            ' Three messages are expected, and the second names AddNewManifest, keeping its
            ' leading and trailing spaces.
            Assert.Equal(" حدث خطا في AddNewManifest 2 ", app.Messages(1))
        End Using
    End Sub

    <Fact>
    Public Sub NewManifestThenOpenTheExistingOne()
        Using app As New TestApp
            app.OnDialog(Of frmManifestPopup)(Sub(popup)
                                                   ' The handler picks the first listed manifest by
                                                   ' setting the current cell before Select is clicked.
                                                   popup.dgvManifests.CurrentCell = popup.dgvManifests.Rows(0).Cells(1)
                                                   popup.btnSelect.PerformClick()
                                               End Sub)
            app.Run(Sub()
                        Dim form = ScreenWithTwoLines(app)
                        ' New manifest resets the screen to no number, pubManifestID -1 and the
                        ' create button shown. Searching then reloads manifest 5001 with both
                        ' lines.
                        form.btnNewManifest.PerformClick()
                        Assert.Equal("", form.txtManifestNo.Text)
                        Assert.Equal(-1, form.pubManifestID)
                        Assert.True(form.btnCreateNewManifest.Visible)
                        form.btnSearchManifest.PerformClick()
                        Assert.Equal("5001", form.txtManifestNo.Text)
                        Assert.Equal(2, form.dgvPackages.Rows.Count)
                        Assert.True(form.btnAddManifestDetails.Visible)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub EditUpdateReprintsAndDeleteRemovesLine()
        Using app As New TestApp
            UsePrinters(app)
            app.Run(Sub()
                        Dim form = ScreenWithTwoLines(app)
                        ' In the lines grid the tests expect column 8 to load a line for editing,
                        ' column 9 to delete it and column 10 to show its details.
                        ClickCell(form.dgvPackages, 8, 0)
                        Assert.Equal("501", form.txtInvoiceNo.Text)
                        Assert.Equal("صيدلية علي", form.txtCustomerName.Text)
                        form.txtInvoiceAmount.Text = "150"
                        form.cbControlled.Checked = True
                        ' Marking the edited line controlled and updating it is expected to
                        ' reprint its label.
                        form.btnUpdateManifestDetails.PerformClick()
                        Assert.True(TestApp.WaitFor(Function() app.PrintedJobs("BarcodePrinter").Any(Function(f) f.Contains("100000000001"))))
                        ClickCell(form.dgvPackages, 9, 1)
                        ' Deleting row 1 removes invoice 502, so the service keeps a single line
                        ' carrying the updated amount of 150.
                        Assert.Equal(1, form.dgvPackages.Rows.Count)
                    End Sub)
            Dim lines = Manifest(app, "1")("ManifestDetailsList")
            ' Exactly one barcode job exists, the reprint from the update.
            Assert.Equal(150.0, CDbl(lines.Single()("InvoiceAmount")))
            ' The piece label, then the two controlled labels, each on its own page.
            Assert.Equal("TSTST", TestApp.LabelLayout(app.PrintedJobs("BarcodePrinter").Single()))
            Assert.Contains("تم الحذف بنجاح", app.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub LineDetailsOpenInTheirOwnWindow()
        Using app As New TestApp
            Dim shown As New List(Of String)
            Dim closed As Boolean = False
            Dim onWindowThread As Boolean = False
            Dim form As frmManifestEntry = Nothing
            app.OnDialog(Of frmPackagesDetails)(Sub(details)
                                                     ' InvokeRequired being False inside the handler
                                                     ' means the details dialog ran on the window thread.
                                                     onWindowThread = Not form.InvokeRequired
                                                     For Each row As DataGridViewRow In details.dgvDetails.Rows
                                                         ' Column 0 holds a field name and column 1 its
                                                         ' value, joined as name=value so the second line's
                                                         ' barcode and invoice can be found.
                                                         shown.Add(row.Cells(0).Value & "=" & row.Cells(1).Value)
                                                     Next
                                                     ' Setting closed after closing the dialog is what
                                                     ' lets WaitFor in the run return.
                                                     details.Close()
                                                     closed = True
                                                 End Sub)
            app.Run(Sub()
                        form = ScreenWithTwoLines(app)
                        ClickCell(form.dgvPackages, 10, 1)
                        Assert.True(TestApp.WaitFor(Function() closed))
                    End Sub)
            ' A second thread's window loop freezes Mono's X11 driver, so the dialog runs on the window thread.
            Assert.True(onWindowThread)
            Assert.Contains("Barcode=100000000002", shown)
            Assert.Contains("InvoiceNo=502", shown)
        End Using
    End Sub

    <Fact>
    Public Sub HeaderUpdateThenCloseStopsEdits()
        Using app As New TestApp
            app.Run(Sub()
                        Dim form = ScreenWithTwoLines(app)
                        form.txtBarcode.Text = "100000000003"
                        form.txtNotes.Text = "باب خلفي"
                        form.btnUpdateManifest.PerformClick()
                        ' After the header update, packages and pieces both count the two lines.
                        Assert.Equal("2|2", form.txtPackages.Text & "|" & form.txtPieces.Text)
                        ' Closing the manifest hides the add button and shows print. A later edit
                        ' click is refused with a message and leaves the invoice field empty.
                        form.btnCloseManifest.PerformClick()
                        Assert.False(form.btnAddManifestDetails.Visible)
                        Assert.True(form.btnPrintManifest.Visible)
                        ClickCell(form.dgvPackages, 8, 0)
                        Assert.Equal("", form.txtInvoiceNo.Text)
                    End Sub)
            Dim header = Manifest(app, "1")
            ' Once closed, the manifest on the service has status 2 and the typed notes.
            Assert.Equal("2|2|باب خلفي|2", String.Join("|", header("Packages"), header("Pieces"), header("Notes"), header("ManifestStatusID")))
            Assert.Equal("لا يمكنك تعديل فاتورة جديد لان المنافيست مغلقة", app.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub ManifestPdfPortraitThenLandscapeWithSecondInvoice()
        Using app As New TestApp
            UsePrinters(app)
            app.Execute("UPDATE Settings SET sValue = 1 WHERE ID = 4")
            app.Run(Sub()
                        Dim form = ScreenWithTwoLines(app)
                        ' Enough lines for a second page.
                        For i = 1 To 38
                            ' This adds barcodes 100000000011 to 100000000048 and invoices 601 to
                            ' 638, which with the first two lines makes 40 lines.
                            AddLine(form, "2", CStr(100000000010 + i), CStr(600 + i), "10")
                        Next
                        form.btnCloseManifest.PerformClick()
                        form.btnPrintManifest.PerformClick()
                        form.btnNewManifest.PerformClick()
                        form.btnCreateNewManifest.PerformClick()
                        ' A second invoice number on the new manifest is what the test expects to
                        ' turn its PDF landscape.
                        form.txtInvoiceNo2.Text = "777"
                        AddLine(form, "4", "100000000003", "503", "10")
                        form.btnCloseManifest.PerformClick()
                        form.btnPrintManifest.PerformClick()
                    End Sub)
            ' Ordering by write time puts the first manifest's PDF first.
            Dim pdfs = Directory.GetFiles(Path.Combine(app.Folder, "C:", "Labels"), "Manifest*.pdf").OrderBy(Function(f) File.GetLastWriteTime(f)).ToList()
            Assert.Equal(2, pdfs.Count)
            Dim sizes = pdfs.Select(Function(f) New iTextSharp.text.pdf.PdfReader(f).GetPageSizeWithRotation(1)).ToList()
            Assert.True(sizes(0).Height > sizes(0).Width)
            Assert.True(sizes(1).Width > sizes(1).Height)
            ' The font name appears in the raw PDF bytes of the first manifest.
            Assert.Contains("DejaVuSans", File.ReadAllText(pdfs(0)))
            Assert.Equal({"Page 1 of 2", "Page 2 of 2"}, TestApp.PageNumbers(pdfs(0)))
            Assert.Equal({"Page 1 of 1"}, TestApp.PageNumbers(pdfs(1)))
            ' Printing is expected to leave the paper printer as the default and to report a
            ' failure opening the file.
            Assert.Contains("PaperPrinter", TestApp.DefaultPrinter())
            Assert.Contains("خطا في عملية فتح الملف ", app.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub PrintAllPutsEveryLineInOneLabelJob()
        Using app As New TestApp
            UsePrinters(app)
            app.Run(Sub()
                        Dim form = ScreenWithTwoLines(app)
                        ' Print All is expected to make one barcode job holding both lines'
                        ' barcodes.
                        form.btnPrintAll.PerformClick()
                        Assert.True(TestApp.WaitFor(Function() app.PrintedJobs("BarcodePrinter").Any()))
                    End Sub)
            Dim job = app.PrintedJobs("BarcodePrinter").Single()
            Dim text = DocumentText(job)
            Assert.Contains("100000000001", text)
            Assert.Contains("100000000002", text)
        End Using
    End Sub

    <Fact>
    Public Sub CustomerFoundByNumberNameAndPopupFromTheService()
        Using app As New TestApp
            app.OnDialog(Of frmCustomerPopup)(Sub(popup)
                                                   ' The handler searches "Khalil" and selects, which
                                                   ' the test expects to give customer 5.
                                                   popup.txtSearch.Text = "Khalil"
                                                   popup.btnSelect.PerformClick()
                                               End Sub)
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        form.btnCreateNewManifest.PerformClick()
                        form.txtCustomerNo.Text = "3"
                        Raise(form.txtCustomerNo, "OnLeave", EventArgs.Empty)
                        Assert.Equal("Ali Medical Store", form.txtCustomerName.Text)
                        ' An unknown number clears the name, and a number with a letter clears
                        ' both fields. Each adds one message, and the unknown name below adds the
                        ' third.
                        form.txtCustomerNo.Text = "99"
                        Raise(form.txtCustomerNo, "OnLeave", EventArgs.Empty)
                        Assert.Equal("", form.txtCustomerName.Text)
                        form.txtCustomerNo.Text = "3"
                        Raise(form.txtCustomerNo, "OnLeave", EventArgs.Empty)
                        form.txtCustomerNo.Text = "x3"
                        Raise(form.txtCustomerNo, "OnLeave", EventArgs.Empty)
                        Assert.Equal("|", form.txtCustomerNo.Text & "|" & form.txtCustomerName.Text)
                        form.txtCustomerName.Text = "الأمل"
                        ' Pressing Enter in the name field looks up the typed name and fills
                        ' customer 4's number.
                        PressKey(form.txtCustomerName, Keys.Enter)
                        Assert.Equal("4", form.txtCustomerNo.Text)
                        ' A name that no customer has picks none, and the number is cleared too.
                        form.txtCustomerName.Text = "لا احد"
                        PressKey(form.txtCustomerName, Keys.Enter)
                        Assert.Equal("", form.txtCustomerNo.Text)
                        ' The search handler is private, so it is invoked by reflection. The popup
                        ' handler registered above makes the choice.
                        GetType(frmManifestEntry).GetMethod("btnSearchForClient_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, {Nothing, EventArgs.Empty})
                        Assert.Equal("5", form.txtCustomerNo.Text)
                        Assert.Equal("Khalil Pharmacy", form.txtCustomerName.Text)
                    End Sub)
            Assert.Equal({"رقم الزبون غير صحيح", "رقم الزبون غير صحيح", "تاكد من ادخال اسم الزبون"}, app.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CustomerFoundInTheLocalTableWhenServiceCustomersAreOff()
        Using app As New TestApp
            ' Setting 1 off makes lookups use the local Customers table. Two customers, 41 and 42,
            ' are added, the second with an empty third column.
            app.Execute("UPDATE Settings SET sValue = 0 WHERE ID = 1; INSERT INTO Customers VALUES (41, 'صيدلية الريان', 'اربد'), (42, 'مركز السلام', '')")
            app.OnDialog(Of frmCustomerPopup)(Sub(popup)
                                                   popup.txtSearch.Text = "السلام"
                                                   popup.btnSelect.PerformClick()
                                               End Sub)
            app.Run(Sub()
                        Dim form = OpenScreen(app)
                        form.btnCreateNewManifest.PerformClick()
                        form.txtCustomerNo.Text = "41"
                        Raise(form.txtCustomerNo, "OnLeave", EventArgs.Empty)
                        Assert.Equal("صيدلية الريان", form.txtCustomerName.Text)
                        GetType(frmManifestEntry).GetMethod("btnSearchForClient_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, {Nothing, EventArgs.Empty})
                        Assert.Equal("42", form.txtCustomerNo.Text)
                        AddLine(form, "42", "100000000001", "701", "5")
                    End Sub)
            Dim line = JObject.Parse(app.Web.GetManifestDetails_By_ID("1001", "1234", "1"))("ManifestDetail")
            ' The line stores the local name and number 42 as the client's own, while its
            ' CustomerID is expected to be 1.
            Assert.Equal("مركز السلام|42|1", String.Join("|", line("CustomerNameInClient"), line("CustomerIDInClient"), line("CustomerID")))
        End Using
    End Sub

    <Fact>
    Public Sub FilterMarksMatchingLinesAndSaysWhenNoneMatch()
        Using app As New TestApp
            app.Run(Sub()
                        Dim form = ScreenWithTwoLines(app)
                        form.txtInvoiceNoFilter.Text = "502"
                        form.btnSearch.PerformClick()
                        ' Search paints matching rows red and leaves the rest at Color.Empty. Each
                        ' filter is cleared before the next, so only one applies at a time.
                        Assert.Equal({Color.Empty, Color.Red}, form.dgvPackages.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.DefaultCellStyle.BackColor))
                        form.txtInvoiceNoFilter.Text = ""
                        form.txtBarcodeFilter.Text = "100000000001"
                        form.btnSearch.PerformClick()
                        Assert.Equal({Color.Red, Color.Empty}, form.dgvPackages.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.DefaultCellStyle.BackColor))
                        form.txtBarcodeFilter.Text = ""
                        form.txtCustomerNameFilter.Text = "Ali Medical Store"
                        form.btnSearch.PerformClick()
                        Assert.Equal({Color.Empty, Color.Red}, form.dgvPackages.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.DefaultCellStyle.BackColor))
                        form.txtCustomerNameFilter.Text = "لا احد"
                        form.btnSearch.PerformClick()
                    End Sub)
            ' A name that no line has gives the not-found message, with its trailing space.
            Assert.Equal("لم يتم العثور ", app.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub ChequeDateIsTodayPlusTheDaysAndComesBackOnEdit()
        Using app As New TestApp
            app.Run(Sub()
                        ' A machine that writes dates month first.
                        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                        Dim form = OpenScreen(app)
                        form.btnCreateNewManifest.PerformClick()
                        form.cbCheque.Checked = True
                        ' Compute without a day count gives the only message of the test. With 30
                        ' days, the cheque date becomes today plus 30.
                        form.btnCompute.PerformClick()
                        form.txtDaysCount.Text = "30"
                        form.btnCompute.PerformClick()
                        ' The cheque date picker is a private field reached by reflection.
                        Dim picker = CType(GetType(frmManifestEntry).GetField("_dtpChequeDate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(form), DateTimePicker)
                        Assert.Equal(Today.AddDays(30), picker.Value.Date)
                        ' A fixed date is stored with the line, and the picker is moved back to
                        ' today before the edit click. Seeing the fixed date again proves the edit
                        ' reloads the stored cheque date.
                        picker.Value = New Date(2027, 1, 25)
                        form.txtChequeAmount.Text = "40"
                        AddLine(form, "2", "100000000001", "501", "40")
                        picker.Value = Today
                        ClickCell(form.dgvPackages, 8, 0)
                        Assert.Equal(New Date(2027, 1, 25), picker.Value.Date)
                    End Sub)
            Assert.Equal({"ادخل عدد الايام"}, app.Messages)
        End Using
    End Sub

End Class
