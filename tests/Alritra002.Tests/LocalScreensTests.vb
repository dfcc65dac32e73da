Imports System.IO

''' <summary>
''' Part 002's screens over the local database: settings, customers, the user's barcode and the
''' printers, each opened from the main window's menu.
''' </summary>
Public Class LocalScreensTests

    <Fact>
    Public Sub SettingValueToggledByAClickIsStored()
        Using app As New TestApp
            app.Run(Sub()
                        ' Login returns Nothing when no main window opens, so a refused login
                        ' fails here as a null reference that Run rethrows.
                        app.Login().tsmiSettings.PerformClick()
                        Dim form = Application.OpenForms.OfType(Of frmSettings)().Single()
                        ' ClickCell makes the value cell of row 1 current and raises
                        ' OnCellContentClick, as a user's click does; the final query shows that
                        ' this row holds setting ID 2.
                        ClickCell(form.dgvSettings, form.colVal.Index, 1)
                        Assert.Equal(True, form.dgvSettings.Rows(1).Cells("colVal").Value)
                        ' The second click toggles the value back, so the stored value ends as
                        ' False, and each click shows its own success message.
                        ClickCell(form.dgvSettings, form.colVal.Index, 1)
                    End Sub)
            ' The background watcher records every message box and answers it with Yes, so the
            ' list can only be checked once the steps have ended.
            Assert.Equal({"تم التعديل بنجاح", "تم التعديل بنجاح"}, app.Messages)
            Assert.Equal("False", app.Query("SELECT sValue FROM Settings WHERE ID = 2").Rows(0)(0).ToString())
        End Using
    End Sub

    <Fact>
    Public Sub CustomersAddedFilteredDeletedAndImported()
        Using app As New TestApp
            ' The sheet lives in this test's own folder, so no other run can read or overwrite it.
            Dim sheet As String = Path.Combine(app.Folder, "customers.xlsx")
            Using book As New ClosedXML.Excel.XLWorkbook
                Dim ws = book.Worksheets.Add("Sheet1")
                ' Row 1 is a header and rows 2 to 4 are the customers; customer 63's empty address
                ' has to come back as empty text, which gives the trailing bar in the final check.
                ws.Cell(1, 1).Value = "رقم" : ws.Cell(1, 2).Value = "الاسم" : ws.Cell(1, 3).Value = "العنوان"
                ws.Cell(2, 1).Value = 61 : ws.Cell(2, 2).Value = "صيدلية النخيل" : ws.Cell(2, 3).Value = "الكرك"
                ws.Cell(3, 1).Value = 62 : ws.Cell(3, 2).Value = "صيدلية الزهراء" : ws.Cell(3, 3).Value = "مادبا"
                ws.Cell(4, 1).Value = 63 : ws.Cell(4, 2).Value = "مستودع الندى" : ws.Cell(4, 3).Value = ""
                book.SaveAs(sheet)
            End Using
            ' The open-file dialog is registered before Run, so when the import opens it, the
            ' watcher types this path and clicks Open on the dialog's own thread.
            app.OnFileDialog(sheet)
            app.Run(Sub()
                        app.Login().tsmiCustomers.PerformClick()
                        Dim form = Application.OpenForms.OfType(Of frmCustomers)().Single()
                        ' The third customer has no name, so it is refused and its message is the
                        ' third one expected at the end.
                        For Each customer In {({"51", "صيدلية الشفاء", "السلط"}), ({"52", "صيدلية الحياة", "جرش"}), ({"53", "", ""})}
                            form.txtCustomerNo.Text = customer(0) : form.txtName.Text = customer(1) : form.txtAddress.Text = customer(2)
                            form.btnAdd.PerformClick()
                        Next
                        ' Only two rows, because the nameless customer was never stored.
                        Assert.Equal(2, form.dgvCustomers.Rows.Count)
                        form.txtCustomerNoFilter.Text = "52"
                        ' The filter runs on Enter, which PressKey raises through OnKeyDown; with
                        ' "52" only customer 52 remains.
                        PressKey(form.txtCustomerNoFilter, Keys.Enter)
                        Assert.Equal("صيدلية الحياة", form.dgvCustomers.Rows(0).Cells("colcName").Value)
                        ' The number filter is emptied so that only the name filter applies in the
                        ' next step.
                        form.txtCustomerNoFilter.Text = ""
                        form.txtCustomerNameFilter.Text = "الشفاء"
                        PressKey(form.txtCustomerNameFilter, Keys.Enter)
                        Assert.Equal("51", form.dgvCustomers.Rows.Cast(Of DataGridViewRow).Single().Cells("colID").Value.ToString())
                        ' Row 0 is now customer 51, the only match; the click on column 3 asks for
                        ' confirmation, the watcher answers Yes, and 51 is deleted, which is why
                        ' it is missing from the table at the end.
                        ClickCell(form.dgvCustomers, 3, 0)
                        form.btnClear.PerformClick()
                        form.btnImportFromExcel.PerformClick()
                        ' Four rows: customer 52 plus the three customers imported from the sheet.
                        Assert.Equal(4, form.dgvCustomers.Rows.Count)
                    End Sub)
            Assert.Equal({"تم الاضافة بنجاح", "تم الاضافة بنجاح", "ادخل اسم الزبون", "هل انت متأكد من الحذف  ", "تم الحذف بنجاح", "تم تحميل الملف بنجاح"}, app.Messages)
            ' The query reads the SQLite file directly, and ORDER BY ID keeps the order fixed.
            Assert.Equal({"52|صيدلية الحياة|جرش", "61|صيدلية النخيل|الكرك", "62|صيدلية الزهراء|مادبا", "63|مستودع الندى|"},
                         app.Query("SELECT ID, cName, cAddress FROM Customers ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        End Using
    End Sub

    <Fact>
    Public Sub SavedBarcodeIsShownAgainOnReopening()
        Using app As New TestApp
            app.Run(Sub()
                        Dim main = app.Login()
                        main.tsmBarcode.PerformClick()
                        Dim form = Application.OpenForms.OfType(Of frmBarcode)().Single()
                        ' The database is fresh, so this user has no saved barcode yet.
                        Assert.Equal("", form.txtBarcode.Text)
                        form.txtBarcode.Text = "300000000000"
                        form.btnSave.PerformClick()
                        ' Closing and reopening from the menu makes the form load the value from
                        ' the database again, instead of keeping what is in the text box.
                        form.Close()
                        main.tsmBarcode.PerformClick()
                        form = Application.OpenForms.OfType(Of frmBarcode)().Single()
                        Assert.Equal("300000000000", form.txtBarcode.Text)
                        form.txtBarcode.Text = "300000000050"
                        ' Saving a second time for the same user replaces the first barcode, so
                        ' the table ends with a single row for 1001.
                        form.btnSave.PerformClick()
                    End Sub)
            Assert.Equal({"1001|300000000050"}, app.Query("SELECT * FROM Barcodes").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        End Using
    End Sub

    <Fact>
    Public Sub ChosenPrintersAreStoredAndShownAgain()
        Using app As New TestApp
            ' choice is captured by the dialog steps, and frmPrinters runs them on its own thread
            ' when the program opens it.
            Dim choice As String = "BarcodePrinter"
            app.OnDialog(Of frmPrinters)(Sub(printers)
                                              printers.lsbPrinters.SelectedItem = choice
                                              printers.btnOK.PerformClick()
                                          End Sub)
            app.Run(Sub()
                        Dim main = app.Login()
                        main.tsmiPrintingSettings.PerformClick()
                        Dim form = Application.OpenForms.OfType(Of frmPrinterSettings)().Single()
                        form.btnSelectBarcodePrinter.PerformClick()
                        ' The entry is registered again under frmPrinters' type name, replacing
                        ' the first one, so the next printer dialog picks the paper printer.
                        choice = "PaperPrinter"
                        app.OnDialog(Of frmPrinters)(Sub(printers)
                                                          printers.lsbPrinters.SelectedItem = choice
                                                          printers.btnOK.PerformClick()
                                                      End Sub)
                        form.btnSelectPaperPrinter.PerformClick()
                        ' Reopening shows that both names are read back from storage, not kept
                        ' from the form's own state.
                        form.Close()
                        main.tsmiPrintingSettings.PerformClick()
                        form = Application.OpenForms.OfType(Of frmPrinterSettings)().Single()
                        Assert.Equal("BarcodePrinter|PaperPrinter", form.txtBarcodePrinter.Text & "|" & form.txtPaperPrinter.Text)
                    End Sub)
            ' Ordered by ID, the barcode printer's row comes before the paper printer's row,
            ' matching the order in which they were chosen.
            Assert.Equal({"BarcodePrinter", "PaperPrinter"}, app.Query("SELECT pValue FROM PrinterSettings ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        End Using
    End Sub

End Class
