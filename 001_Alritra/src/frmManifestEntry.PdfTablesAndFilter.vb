' Builds the iTextSharp tables for a printed manifest and runs the manifest form's customer
' lookup, package-grid search and Enter-key navigation. Three builders each load Tahoma from a
' Font folder beside the executable and return a full-width PdfPTable: a header from the form's
' text boxes, a seven-column body with one row per item of a JSON ManifestDetailsList, and a
' two-column signature block. The alias-name controls are shown only when txtCustomerNo holds "1"
' and CustomerWsUse is set, and several handlers re-check that rule. Filter_Packages colours
' matching grid rows; it runs from the search button and from a double-click on the suggestion
' list that fill_CustomersFilter fills from either the web service or the local Customers table.
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Partial Public Class frmManifestEntry
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the signature block: one header row with two centred Arabic labels (signature,
    ''' recipient name) and one row of two empty-looking cells that leave room to sign by hand.
    ''' </summary>
    Public Function getContentsGridView2() As PdfPTable
        Dim RelPath As String = Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
        Dim FontPAth = RelPath + "/Font/TAHOMA.TTF"
        ' The font is embedded with IDENTITY_H encoding so that Arabic and other non-Latin
        ' characters are written as Unicode glyphs. Each builder reloads it, so every table
        ' depends on Font/TAHOMA.TTF being present next to the executable.
        Dim bf As BaseFont = BaseFont.CreateFont(FontPAth, BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
        Dim FFont As Font = New Font(bf, 10, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
        ' A 0.1-point font makes the placeholder "h" practically invisible. The cell still needs
        ' some content to get a height.
        Dim FFont2 As Font = New Font(bf, 0.1, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
        Dim pdfTable As PdfPTable = New PdfPTable(2)
        pdfTable.WidthPercentage = 100
        pdfTable.SpacingAfter = 3.0F
        Dim cell As PdfPCell
        cell = New PdfPCell(New Phrase(10, "التوقيع", FFont))
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 5
        ' iTextSharp shapes and orders Arabic text only in a right-to-left run. Without this
        ' setting, the label would print with its letters unjoined and in reverse order.
        cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "اسم المستلم ", FFont))
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 5
        cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "h", FFont2))
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        ' The 25-point padding on every side is what makes the second row tall. It gives a blank
        ' area about 50 points high plus the leading under each label.
        cell.Padding = 25
        cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "h", FFont2))
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 25
        cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        pdfTable.AddCell(cell)
        ' This later value replaces the 3-point spacing set above, so the block ends with 10
        ' points of space after it.
        pdfTable.SpacingAfter = 10.0F
        getContentsGridView2 = pdfTable
    End Function
    ''' <summary>
    ''' Builds the manifest body from MainjsonObject("ManifestDetailsList"). Each item must carry
    ''' BarcodeNo, CustomerIDInClient, CustomerName, CustomerNameInClient, PackagePeices, InvoiceNo,
    ''' InvoiceAmount and CashAmount. An empty list gives a table with only the grey header row.
    ''' </summary>
    Public Function getContentsGridView(ByVal MainjsonObject As JObject) As PdfPTable
        Dim RelPath As String = Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
        Dim FontPAth = RelPath + "/Font/TAHOMA.TTF"
        Dim bf As BaseFont = BaseFont.CreateFont(FontPAth, BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
        Dim FFont As Font = New Font(bf, 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
        Dim counter As Integer = 1
        ' The widths are relative, not percentages. They sum to 105, so the customer-name column
        ' gets 27/105, about 25.7% of the page width, and the # column about 4.8%.
        Dim widths As Single() = New Single(6) {5.0F, 15.0F, 27.0F, 10.0F, 18.0F, 15.0F, 15.0F}
        Dim pdfTable As PdfPTable = New PdfPTable(7)
        pdfTable.SetWidths(widths)
        pdfTable.WidthPercentage = 100
        pdfTable.SpacingAfter = 3.0F
        Dim cell As PdfPCell
        ' The seven header cells share the light grey background and right-to-left run. They must
        ' be added in the same order as the data cells added per row below, because PdfPTable
        ' fills cells left to right and wraps after seven.
        cell = New PdfPCell(New Phrase(10, "#", FFont))
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 5
        cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "رقم الباركود", FFont))
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 5
        cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "اسم الزبون", FFont))
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 5
        cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "عدد الطرود", FFont))
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 5
        cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "رقم الفاتورة", FFont))
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 5
        cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "قيمة الفاتورة", FFont))
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 5
        cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "نقدي/كاش", FFont))
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 5
        cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        pdfTable.AddCell(cell)
        ' Row numbers come from counter, which starts at 1, not from the loop index i.
        For i As Integer = 0 To MainjsonObject("ManifestDetailsList").Count - 1
            Dim jsonObject As JObject = CType(MainjsonObject("ManifestDetailsList")(i), JObject)
            Dim BarcodeNo As String = jsonObject("BarcodeNo").ToString()
            Dim CustomerName As String = ""
            Dim Address As String = ""

            Try
                ' The address is looked up locally only when the item has a client-side customer
                ' ID and no CustomerName. Any failure in the lookup is ignored, so Address stays
                ' empty.
                If Not String.IsNullOrEmpty(jsonObject("CustomerIDInClient")) And jsonObject("CustomerName").ToString().Trim().Length = 0 Then
                    Dim dtCustomers = New Alritra.DAL2TableAdapters.CustomersTableAdapter().GetDataBy_ID(jsonObject("CustomerIDInClient"))
                    If dtCustomers.Rows.Count > 0 Then
                        Address = dtCustomers(0).cAddress

                    End If
                End If
            Catch ex As Exception

            End Try
            ' The client-side name is used when it exists and CustomerName is blank. Otherwise
            ' CustomerName is used, with " - address" appended if an address was found. Example:
            ' CustomerName "" with CustomerNameInClient "" and address "Main St" prints " - Main
            ' St".
            If jsonObject("CustomerNameInClient").ToString().Length > 0 And jsonObject("CustomerName").ToString().Trim().Length = 0 Then
                CustomerName = jsonObject("CustomerNameInClient")
            Else
                CustomerName = jsonObject("CustomerName").ToString() & IIf(Address.Length > 0, " - " & Address, "")
            End If

            Dim PackagePeices As String = jsonObject("PackagePeices").ToString()
            Dim InvoiceNo As String = jsonObject("InvoiceNo").ToString()
            ' The amounts are converted from JSON tokens to Double so that they can be formatted
            ' with a numeric pattern below.
            Dim InvoiceAmount As Double = jsonObject("InvoiceAmount")
            Dim CashAmount As Double = jsonObject("CashAmount")
            ' Only the customer-name cell is given a right-to-left run, because it is the one data
            ' column that may contain Arabic. Number, barcode, pieces and invoice cells keep the
            ' default direction.
            cell = New PdfPCell(New Phrase(10, counter.ToString(), FFont))
            cell.VerticalAlignment = Element.ALIGN_CENTER
            cell.HorizontalAlignment = Element.ALIGN_CENTER
            cell.Padding = 5
            pdfTable.AddCell(cell)
            cell = New PdfPCell(New Phrase(10, BarcodeNo, FFont))
            cell.VerticalAlignment = Element.ALIGN_CENTER
            cell.HorizontalAlignment = Element.ALIGN_CENTER
            cell.Padding = 5
            pdfTable.AddCell(cell)
            cell = New PdfPCell(New Phrase(10, CustomerName, FFont))
            cell.VerticalAlignment = Element.ALIGN_CENTER
            cell.HorizontalAlignment = Element.ALIGN_CENTER
            cell.Padding = 5
            cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
            pdfTable.AddCell(cell)
            cell = New PdfPCell(New Phrase(10, PackagePeices, FFont))
            cell.VerticalAlignment = Element.ALIGN_CENTER
            cell.HorizontalAlignment = Element.ALIGN_CENTER
            cell.Padding = 5
            pdfTable.AddCell(cell)
            cell = New PdfPCell(New Phrase(10, InvoiceNo, FFont))
            cell.VerticalAlignment = Element.ALIGN_CENTER
            cell.HorizontalAlignment = Element.ALIGN_CENTER
            cell.Padding = 5
            pdfTable.AddCell(cell)
            ' "#.###" rounds to at most three decimals and drops trailing zeros. For example,
            ' 1234.5678 prints "1234.568" and 12.5 prints "12.5". A zero amount prints as an empty
            ' cell, because the pattern has no mandatory digit.
            cell = New PdfPCell(New Phrase(10, InvoiceAmount.ToString("#.###"), FFont))
            cell.VerticalAlignment = Element.ALIGN_CENTER
            cell.HorizontalAlignment = Element.ALIGN_CENTER
            cell.Padding = 5
            pdfTable.AddCell(cell)
            cell = New PdfPCell(New Phrase(10, CashAmount.ToString("#.###"), FFont))
            cell.VerticalAlignment = Element.ALIGN_CENTER
            cell.HorizontalAlignment = Element.ALIGN_CENTER
            cell.Padding = 5
            pdfTable.AddCell(cell)
            counter = counter + 1
        Next
        ' The 50-point gap after the body separates it from whatever the caller adds next.
        pdfTable.SpacingAfter = 50.0F
        getContentsGridView = pdfTable
    End Function
    ''' <summary>
    ''' Builds the page header from the form's current field values plus CourierName. The first row
    ''' has five cells (date, client, courier, package count, piece count), and a notes row spans
    ''' the whole width.
    ''' </summary>
    Public Function getPageHeader(ByVal CourierName As String) As PdfPTable
        Dim RelPath As String = Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
        Dim FontPAth = RelPath + "/Font/TAHOMA.TTF"
        Dim bf As BaseFont = BaseFont.CreateFont(FontPAth, BaseFont.IDENTITY_H, BaseFont.EMBEDDED)

        Dim FFont As Font = New Font(bf, 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
        ' The relative widths sum to 99. Each of the first three cells gets about 25.3% of the
        ' width and each count cell about 12.1%.
        Dim widths As Single() = New Single(4) {25.0F, 25.0F, 25.0F, 12.0F, 12.0F}
        Dim pdfTable As PdfPTable = New PdfPTable(5)
        pdfTable.SetWidths(widths)
        pdfTable.WidthPercentage = 100
        pdfTable.SpacingAfter = 3.0F
        Dim cell As PdfPCell
        ' The date is printed exactly as typed in txtManifestDate, with no parsing or
        ' reformatting.
        cell = New PdfPCell(New Phrase(10, "Manifest Date: " & txtManifestDate.Text, FFont))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        cell.Padding = 5
        pdfTable.AddCell(cell)

        cell = New PdfPCell(New Phrase(10, "Client Name: " & txtClientName.Text, FFont))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        ' The direction is chosen from the client name alone. The whole cell, including the
        ' English "Client Name: " prefix, runs right-to-left when the name has Arabic characters.
        If clsReport.HasArabicCharacters(txtClientName.Text) Then
            cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        Else
            cell.RunDirection = PdfWriter.RUN_DIRECTION_LTR
        End If
        cell.Padding = 5
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "Courier Name: " & CourierName, FFont))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        ' A Nothing CourierName is passed to the check as an empty string and is concatenated as
        ' nothing, so the cell reads just "Courier Name: ".
        If clsReport.HasArabicCharacters(If(CourierName, "")) Then
            cell.RunDirection = PdfWriter.RUN_DIRECTION_RTL
        Else
            cell.RunDirection = PdfWriter.RUN_DIRECTION_LTR
        End If
        cell.Padding = 5
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "Pkgs: " & txtPackages.Text, FFont))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 5
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        pdfTable.AddCell(cell)
        cell = New PdfPCell(New Phrase(10, "Pcs: " & txtPieces.Text, FFont))
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Padding = 5
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        pdfTable.AddCell(cell)
        ' A Colspan of 5 fills a complete row by itself, so the note always sits on its own line
        ' below the five summary cells.
        cell = New PdfPCell(New Phrase(10, "Note : " & txtNotes.Text, FFont))
        cell.HorizontalAlignment = Element.ALIGN_LEFT
        cell.Padding = 5
        cell.Colspan = 5
        cell.BackgroundColor = New BaseColor(Drawing.ColorTranslator.FromHtml("#f3f3f3"))
        pdfTable.AddCell(cell)
        pdfTable.SpacingAfter = 10.0F
        getPageHeader = pdfTable
    End Function
    ''' <summary>
    ''' Before opening the file, it tries to end every running process whose name contains the given
    ''' text. It then hands the path to the operating system.
    ''' </summary>
    Private Sub PrintPDf(Path As String)
        Dim runingProcesses() As Process
        runingProcesses = Process.GetProcesses

        For Each proc As Process In runingProcesses

            ' Each process check sits in its own Try. A process that cannot be read or killed, for
            ' example one that has already exited or belongs to another user, is skipped and the
            ' loop goes on.
            Try
                If proc.ProcessName.Contains("Acrobat.exe") Then
                    proc.Kill()
                End If
            Catch ex As Exception

            End Try
        Next
        ' Process.Start with a file path opens the file in the program the shell associates with
        ' its extension.
        System.Diagnostics.Process.Start(Path)

    End Sub
    ''' <summary>
    ''' When the customer field loses focus, the alias name box, its label and the sub-customer
    ''' check box are shown only for customer number "1" while CustomerWsUse is on. Otherwise they
    ''' are hidden.
    ''' </summary>
    Private Sub txtCustomerName_Leave(sender As Object, e As EventArgs) Handles txtCustomerName.Leave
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

    Private Sub lsbCustomers_Leave(sender As Object, e As EventArgs) Handles lsbCustomers.Leave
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

    ''' <summary>
    ''' Enter and Tab both accept the highlighted suggestion: its display text goes to the name box,
    ''' its bound value to the number box, and the list is hidden. If nothing is selected,
    ''' SelectedValue is Nothing, and the resulting exception is ignored, leaving both boxes
    ''' unchanged.
    ''' </summary>
    Private Sub lsbCustomers_KeyDown(sender As Object, e As KeyEventArgs) Handles lsbCustomers.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtCustomerName.Text = lsbCustomers.Text
                txtCustomerNo.Text = lsbCustomers.SelectedValue.ToString
                lsbCustomers.Visible = False

            ElseIf e.KeyCode = Keys.Tab Then
                txtCustomerName.Text = lsbCustomers.Text
                txtCustomerNo.Text = lsbCustomers.SelectedValue.ToString
                lsbCustomers.Visible = False

            End If
        Catch ex As Exception

        End Try
        ' The visibility rule runs after every key, so accepting customer "1" shows the alias
        ' controls at once.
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

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Filter_Packages()
    End Sub
    ''' <summary>
    ''' Clears earlier highlighting, then compares each grid row with the three filter boxes. It
    ''' warns with an Arabic "not found" message when no row matched. Barcode, customer name and
    ''' invoice number are read from cells 1, 2 and 4, so the grid's column order must stay as it
    ''' is.
    ''' </summary>
    Private Sub Filter_Packages()
        lsbCustomerFilter.Visible = False
        Dim InvoiceNoFilter As String = txtInvoiceNoFilter.Text
        Dim CustomerNameFilter As String = txtCustomerNameFilter.Text
        Dim BarcodeFilter As String = txtBarcodeFilter.Text
        For Each r As DataGridViewRow In dgvPackages.Rows
            ' Setting BackColor to Nothing removes the red from the previous search, so each
            ' search shows only its own matches.
            r.DefaultCellStyle.BackColor = Nothing
        Next
        Dim notFound As Boolean = True
        ' A row turns red when any one of the three filters matches its cell exactly. An empty
        ' filter matches rows whose cell is empty. notFound stays True only when no row matched.
        For Each r As DataGridViewRow In dgvPackages.Rows
            If r.IsNewRow = False Then
                If r.Cells(1).Value.ToString = BarcodeFilter Then
                    r.DefaultCellStyle.BackColor = Color.Red
                    notFound = False

                End If
                If r.Cells(2).Value.ToString = CustomerNameFilter Then
                    r.DefaultCellStyle.BackColor = Color.Red
                    notFound = False

                End If
                If r.Cells(4).Value.ToString = InvoiceNoFilter Then
                    r.DefaultCellStyle.BackColor = Color.Red
                    notFound = False
                End If
            End If

        Next
        If notFound = True Then
            MessageBox.Show("لم يتم العثور ")
        End If
    End Sub
    ''' <summary>
    ''' The suggestion list is refreshed on every keystroke. This means one web-service call or
    ''' database query per character typed.
    ''' </summary>
    Private Sub txtCustomerNameFilter_TextChanged(sender As Object, e As EventArgs) Handles txtCustomerNameFilter.TextChanged
        fill_CustomersFilter()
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
    Private Sub fill_CustomersFilter()
        If CustomerWsUse Then

            ' The typed text is wrapped in % signs as a contains-style pattern. For example,
            ' typing "ali" sends "%ali%". The web service is called with the stored UserName and
            ' Password.
            Dim jsonString As String = web.getCustomers(UserName, Password, "%" & txtCustomerNameFilter.Text & "%")
            Dim joResponse As JObject = JObject.Parse(jsonString)
            Try
                Dim jsonCustomersArray As JArray = CType(joResponse("Customers"), JArray)
                ' DisplayMember and ValueMember are set before DataSource, so the list binds to
                ' cName for display and ID for the value. Errors while reading the Customers array
                ' leave the list as it was.
                lsbCustomerFilter.DisplayMember = "cName"
                lsbCustomerFilter.ValueMember = "ID"
                lsbCustomerFilter.DataSource = jsonCustomersArray
                If (jsonCustomersArray.Count > 0) Then
                    lsbCustomerFilter.Visible = True
                Else
                    lsbCustomerFilter.Visible = False
                End If
            Catch ex As Exception

            End Try
        Else
            ' Without the web service, the same %text% pattern is passed to the local Customers
            ' table adapter. The visibility rule is the same: show the list only when there are
            ' rows.
            Dim dtCustomers = New Alritra.DAL2TableAdapters.CustomersTableAdapter().GetDataBy_Name("%" & txtCustomerNameFilter.Text & "%")
            lsbCustomerFilter.DisplayMember = "cName"
            lsbCustomerFilter.ValueMember = "ID"
            lsbCustomerFilter.DataSource = dtCustomers
            If (dtCustomers.Rows.Count > 0) Then
                lsbCustomerFilter.Visible = True
            Else
                lsbCustomerFilter.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Choosing a suggestion copies its name into the filter box and runs the search at once.
    ''' Setting the text also raises TextChanged, which refreshes the suggestions before this
    ''' handler hides the list.
    ''' </summary>
    Private Sub lsbCustomerFilter_DoubleClick(sender As Object, e As EventArgs) Handles lsbCustomerFilter.DoubleClick
        txtCustomerNameFilter.Text = lsbCustomerFilter.Text
        lsbCustomerFilter.Visible = False
        Filter_Packages()

    End Sub

    Private Sub cbSubCustomerName_CheckedChanged(sender As Object, e As EventArgs) Handles cbSubCustomerName.CheckedChanged

        ' The sub-customer name can be typed only while the check box is ticked.
        If cbSubCustomerName.Checked Then
            txtSubCustomerName.Enabled = True
        Else
            txtSubCustomerName.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus along package count, then invoice number, then the add-details button.
    ''' This lets a detail line be entered from the keyboard.
    ''' </summary>
    Private Sub txtPackagesCount_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPackagesCount.KeyDown

        If e.KeyCode = Keys.Enter Then
            txtInvoiceNo.Focus()
        End If
    End Sub

    Private Sub txtInvoiceNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInvoiceNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnAddManifestDetails.Focus()
        End If
    End Sub


End Class
