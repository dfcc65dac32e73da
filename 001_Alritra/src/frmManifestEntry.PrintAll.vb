' Builds and prints barcode labels for every package of the manifest shown on the form, and
' toggles the customer alias controls as a customer number is typed. btnPrintAll_Click asks for
' confirmation and sets the printer from stored settings. It then fetches the manifest details as
' JSON from the web service and enriches each package with customer address and route data from
' local tables. Each label is written as a small bordered table into one Word document under
' C:/Labels, which is saved and sent to PrintWordDocument. Each package gets its own section, and
' controlled packages get two extra labels.
Imports ClosedXML
Imports ClosedXML.Excel
Imports System.IO
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.ServiceModel
Imports Newtonsoft.Json.Linq
Imports Tp.DAL2
Imports Tp.DAL2TableAdapters
Imports Alritra.ws
Imports Xceed.Document.NET
Imports Xceed.Words.NET

Partial Public Class frmManifestEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in a fixed order: confirm, set printer, check for packages, build the document, save,
    ''' print. Each early Exit Sub leaves no document behind, because the file is only created after
    ''' all three guards pass.
    ''' </summary>
    Private Sub btnPrintAll_Click(sender As Object, e As EventArgs) Handles btnPrintAll.Click
        Dim Answer As MsgBoxResult = MsgBox("هل انت متأكد من طباعة الجميع؟", MsgBoxStyle.YesNo, "تنبيه ")
        ' Only an explicit Yes continues; any other answer to the prompt returns at once.
        If Answer = MsgBoxResult.Yes Then

        Else
            Exit Sub
        End If

        Try
            ' The first row of PrinterSettings is handed to SetDefaultPrinter. An empty table
            ' makes dtPrinter(0) throw, and that lands in the same Catch as a failed printer
            ' change, so printing stops with a message either way.
            Dim dtPrinter As DAL2.PrinterSettingsDataTable = New DAL2TableAdapters.PrinterSettingsTableAdapter().GetData()
            SetDefaultPrinter(dtPrinter(0).pValue)
        Catch ex As Exception
            MessageBox.Show("تأكد من اعدادات الطابعة و اختيار طابعة متصلة بالجهاز")
            Exit Sub
        End Try
        ' The guard checks the grid on the form, but the labels themselves are built from the
        ' web-service manifest data fetched below, not from the grid rows.
        If dgvPackages.Rows.Count = 0 Then
            MessageBox.Show("لا يوجد باركودات للطباعة")
            Exit Sub
        End If
        If Not System.IO.Directory.Exists("C:/Labels/") Then
            System.IO.Directory.CreateDirectory("C:/Labels/")
        End If

        ' A random number keeps each run's file apart from earlier ones in the shared labels
        ' folder, and the same name is rebuilt later for printing.
        Dim FileRand As String = RandomNumber(9999999).ToString
        Dim document As Xceed.Document.NET.Document = DocX.Create("C:/Labels/Label_" + FileRand + ".doc", DocumentTypes.Document)
        ' The manifest ID is read from the form label and sent with the user's credentials. The
        ' JSON must contain a ManifestDetailsList array, because the loop below indexes it
        ' directly.
        Dim strManifestDetails As String = web.GetManifestDetails_By_ManifestID_ForPrint(UserName, Password, lblManifestID.Text)

        Dim Manifest = JObject.Parse(strManifestDetails)
        ' Setting 7 decides whether each label has route and notes rows. When true, tables get 8
        ' rows (0–7); when false, 6 rows (0–5). Every InsertTable call below repeats this choice,
        ' so they must stay in step with the row indexes used.
        Dim RouteAppear As Boolean = If(New DAL2TableAdapters.SettingsTableAdapter().GetDataBy_ID(7).Rows.Count > 0, New DAL2TableAdapters.SettingsTableAdapter().GetDataBy_ID(7)(0).sValue, 0)

        For i = 0 To Manifest("ManifestDetailsList").Count - 1
            ' A section break separates this package's labels from the previous package's, so none
            ' follows the last one.
            If i > 0 Then document.InsertSectionPageBreak()
            ' The defaults below are what print when the lookups fail or find nothing, for example
            ' a route line of "R:" followed by the fixed not-available text.
            Dim Package As JObject = Manifest("ManifestDetailsList")(i)
            Dim CustomerAddress As String = ""
            Dim RouteTxt As String = "R: غير متوفر"
            Dim PiecesText As String = "طرد:"
            Dim CustomerName As String = ""
            ' Lookups run only when the package carries a client-side customer ID. Any exception
            ' is swallowed, so a database failure just leaves the defaults in place instead of
            ' stopping the whole batch.
            Try

                If Not String.IsNullOrEmpty(Package("CustomerIDInClient")) Then
                    Dim Table_Customers As DAL2.CustomersDataTable = New DAL2TableAdapters.CustomersTableAdapter().GetDataBy_ID(Package("CustomerIDInClient"))
                    If Table_Customers.Rows.Count > 0 Then
                        CustomerAddress = Table_Customers(0).cAddress
                    End If
                    Dim DAL_CustomerRoutes As DAL2.CustomerRoutesDataTable = New DAL2TableAdapters.CustomerRoutesTableAdapter().GetDataBy_CustomerIDinClient(Package("CustomerIDInClient"))
                    If DAL_CustomerRoutes.Rows.Count > 0 Then
                        ' Built from the first matching route row. For example, RouteID 12 with
                        ' name "North" gives "R: 12 North". If reading Name throws, the route
                        ' stays "R: 12 ".
                        RouteTxt = "R: " & DAL_CustomerRoutes(0).RouteID.ToString & " "
                        Try
                            RouteTxt = RouteTxt & DAL_CustomerRoutes(0).Name
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Overwrites PackageInvoice in the JSON object with itself followed by InvoiceNo. Row
            ' 2 of every label for this package prints that combined value.
            Package("PackageInvoice") = Package("PackageInvoice").ToString + Package("InvoiceNo").ToString


            'Get Barcode64
            Dim imagePath As String = getBarcode(Package("BarcodeNo").ToString)

            Dim barcodenumber As String = Package("BarcodeNo").ToString
            ' Margins and page size are set again for each package, before its table is inserted.
            ' Together they fix the small label size of every page.
            document.MarginTop = 2.16
            document.MarginBottom = 0
            document.MarginLeft = 10.08
            document.MarginRight = 3.6
            document.PageLayout.Orientation = Orientation.Portrait

            document.PageWidth = 170.07
            document.PageHeight = 113.3
            Dim t As Table
            If RouteAppear Then
                t = document.InsertTable(8, 2)
            Else
                t = document.InsertTable(6, 2)
            End If
            t.AutoFit = AutoFit.ColumnWidth

            Dim PiecesNum As Integer = 1
            ' A transparent border is used for the sides that should not show. Black borders of
            ' varying weight are set explicitly where rows need a visible divider.
            Dim border As Border = New Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Transparent)

            Try
                ' Repeats the address lookup only when the package has a client customer ID but a
                ' blank CustomerName. Errors are swallowed as above.
                If Not String.IsNullOrEmpty(Package("CustomerIDInClient")) And Package("CustomerName").ToString.Trim.Length = 0 Then

                    Dim Table_Customers As DAL2.CustomersDataTable = New DAL2TableAdapters.CustomersTableAdapter().GetDataBy_ID(Package("CustomerIDInClient"))
                    If Table_Customers.Rows.Count > 0 Then
                        CustomerAddress = Table_Customers(0).cAddress
                    End If
                End If
            Catch ex As Exception

            End Try
            ' The client-side name is used alone only when it is non-empty and CustomerName is
            ' blank. Otherwise CustomerName is used, with " - address" appended when an address
            ' was found. For example, "Ali" with address "Main St" gives "Ali - Main St".
            If Package("CustomerNameInClient").ToString.Length > 0 And Package("CustomerName").ToString.Trim.Length = 0 Then
                CustomerName = Package("CustomerNameInClient")
            Else
                CustomerName = Package("CustomerName").ToString & IIf(CustomerAddress.Length > 0, " - " + CustomerAddress, "")
            End If

            ' One label per piece plus ExtraBarcode more. For example, with 3 pieces and
            ' ExtraBarcode 1, the loop runs for index 1 to 4. Each pass fills the table t that the
            ' previous pass or the package start inserted.
            For index As Integer = 1 To (CInt(Package("PackagePeices").ToString) + ExtraBarcode)

                ' Row 0 holds a fixed brand text on the left and the client name from the form on
                ' the right, in right-to-left direction.
                t.Rows(0).Cells(0).Paragraphs(0).Append("ZENVAREL").Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                t.Rows(0).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(0).Cells(0).Paragraphs(0).Alignment = Alignment.center
                t.Rows(0).Cells(0).MarginLeft = 5
                t.Rows(0).Cells(0).Width = 50
                t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Left, border)
                t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Top, border)
                t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Right, New Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                t.Rows(0).Cells(0).SetBorder(TableCellBorderType.Bottom, New Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                t.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.left
                t.Rows(0).Cells(1).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(0).Cells(1).SetDirection(Direction.RightToLeft)
                t.Rows(0).Cells(1).MarginRight = 5
                t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Top, border)
                t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Right, border)
                t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Left, border)
                t.Rows(0).Cells(1).SetBorder(TableCellBorderType.Bottom, New Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                ' Merging leaves the merged cell with the paragraphs of both cells. Removing the
                ' last one keeps a single paragraph, so Paragraphs(0) is the only line that
                ' receives text. The same pattern repeats for each merged row.
                t.Rows(1).MergeCells(0, 1)
                t.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                t.Rows(1).Cells(0).Paragraphs(0).Append(CustomerName).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                t.Rows(1).Cells(0).SetDirection(Direction.RightToLeft)
                t.Rows(1).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(1).Cells(0).Paragraphs(0).Bold()
                t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Right, border)
                t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Left, border)
                t.Rows(1).Cells(0).SetBorder(TableCellBorderType.Top, New Border(BorderStyle.Tcbs_single, BorderSize.six, 1, Color.Black))

                ' The piece number is capped at the total. With 3 pieces and ExtraBarcode 1, the
                ' labels read 3/1, 3/2, 3/3, 3/3. The extra labels repeat the last piece number.
                If index < CInt(Package("PackagePeices").ToString) Then
                    PiecesNum = index
                Else
                    PiecesNum = Package("PackagePeices").ToString
                End If

                t.Rows(2).MergeCells(0, 1)
                t.Rows(2).Cells(0).Paragraphs.Last.Remove(False)
                ' The text is the piece prefix, then the total, a slash and the current number,
                ' followed by the combined invoice value appended below.
                t.Rows(2).Cells(0).Paragraphs(0).Append(PiecesText.Trim + Package("PackagePeices").ToString + "/" & PiecesNum).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Alignment.center
                t.Rows(2).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(2).Cells(0).Paragraphs(0).Bold()
                t.Rows(2).Cells(0).Paragraphs(0).Append(" - " + Package("PackageInvoice").ToString.Trim).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Alignment.center
                t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Right, border)
                t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Left, border)
                t.Rows(2).Cells(0).SetBorder(TableCellBorderType.Top, New Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                ' The barcode image produced by getBarcode is added again for each label from the
                ' same path, so the file must still exist through the whole loop.
                Dim img = document.AddImage(imagePath)
                Dim pic = img.CreatePicture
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
                t.Rows(4).Cells(0).Paragraphs(0).Append(barcodenumber).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(9).Alignment = Alignment.center
                t.Rows(4).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Right, border)
                t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Left, border)
                t.Rows(4).Cells(0).SetBorder(TableCellBorderType.Top, border)

                t.Rows(5).MergeCells(0, 1)
                t.Rows(5).Cells(0).Paragraphs.Last.Remove(False)
                ' Row 5 shows PackageNotes. Row 7, present only when routes appear, shows the
                ' separate Notes field in right-to-left direction.
                t.Rows(5).Cells(0).Paragraphs(0).Append(Package("PackageNotes").ToString.Trim).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                t.Rows(5).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                t.Rows(5).Cells(0).SetBorder(TableCellBorderType.Right, border)
                t.Rows(5).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                t.Rows(5).Cells(0).SetBorder(TableCellBorderType.Left, border)
                t.Rows(5).Cells(0).SetBorder(TableCellBorderType.Top, New Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))

                If RouteAppear Then
                    t.Rows(6).MergeCells(0, 1)
                    t.Rows(6).Cells(0).Paragraphs.Last.Remove(False)
                    t.Rows(6).Cells(0).Paragraphs(0).Append(RouteTxt).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                    t.Rows(6).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(6).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t.Rows(6).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t.Rows(6).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t.Rows(6).Cells(0).SetBorder(TableCellBorderType.Top, New Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))

                    t.Rows(7).MergeCells(0, 1)
                    t.Rows(7).Cells(0).Paragraphs.Last.Remove(False)
                    t.Rows(7).Cells(0).Paragraphs(0).Append(Package("Notes")).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                    t.Rows(7).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t.Rows(7).Cells(0).Paragraphs(0).Direction = Direction.RightToLeft
                    t.Rows(7).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t.Rows(7).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t.Rows(7).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t.Rows(7).Cells(0).SetBorder(TableCellBorderType.Top, New Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                End If



                ' A page break and a fresh table come only between labels of the same package.
                ' Packages are split by the section break at the top of the loop, so no blank page
                ' follows the last label.
                If index < (CInt(Package("PackagePeices").ToString) + ExtraBarcode) Then
                    ' The paragraph inserted to carry the page break is removed straight after, so
                    ' only the break remains before the next table.
                    document.InsertParagraph.InsertPageBreakBeforeSelf()
                    document.Paragraphs.Last.Remove(False)

                    If RouteAppear Then
                        t = document.InsertTable(8, 2)
                    Else
                        t = document.InsertTable(6, 2)
                    End If
                    t.AutoFit = AutoFit.ColumnWidth
                End If

            Next
            ' IsControlled must parse as a boolean string; a missing or non-boolean value throws
            ' and ends the whole click handler before the document is saved. Controlled packages
            ' get two extra labels, each in its own section after the piece labels.
            If Boolean.Parse(Package("IsControlled")) Then
                document.InsertSectionPageBreak()

                For index2 As Integer = 0 To 1
                    Dim t2 As Table
                    If RouteAppear Then
                        t2 = document.InsertTable(8, 2)
                    Else
                        t2 = document.InsertTable(6, 2)
                    End If
                    t2.AutoFit = AutoFit.ColumnWidth
                    ' These labels reuse the header row layout, but row 1 carries a large fixed
                    ' bold notice in place of the customer name. Rows 2 and 5 are left empty with
                    ' borders only.
                    t2.Rows(0).Cells(0).Paragraphs(0).Append("ZENVAREL").Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(11).Alignment = Alignment.center
                    t2.Rows(0).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t2.Rows(0).Cells(0).Paragraphs(0).Alignment = Alignment.center
                    t2.Rows(0).Cells(0).MarginLeft = 5
                    t2.Rows(0).Cells(0).Width = 50
                    t2.Rows(0).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t2.Rows(0).Cells(0).SetBorder(TableCellBorderType.Top, border)
                    t2.Rows(0).Cells(0).SetBorder(TableCellBorderType.Right, New Border(BorderStyle.Tcbs_single, BorderSize.one, 1, Color.Black))
                    t2.Rows(0).Cells(0).SetBorder(TableCellBorderType.Bottom, New Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                    t2.Rows(0).Cells(1).Paragraphs(0).Append(txtClientName.Text).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.left
                    t2.Rows(0).Cells(1).VerticalAlignment = VerticalAlignment.Bottom
                    t2.Rows(0).Cells(1).SetDirection(Direction.RightToLeft)
                    t2.Rows(0).Cells(1).MarginRight = 5
                    t2.Rows(0).Cells(1).SetBorder(TableCellBorderType.Top, border)
                    t2.Rows(0).Cells(1).SetBorder(TableCellBorderType.Right, border)
                    t2.Rows(0).Cells(1).SetBorder(TableCellBorderType.Left, border)
                    t2.Rows(0).Cells(1).SetBorder(TableCellBorderType.Bottom, New Border(BorderStyle.Tcbs_single, BorderSize.five, 1, Color.Black))

                    t2.Rows(1).MergeCells(0, 1)
                    t2.Rows(1).Cells(0).Paragraphs.Last.Remove(False)
                    t2.Rows(1).Cells(0).Paragraphs(0).Append("ادوية مرصدة").Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(18).Alignment = Alignment.center
                    t2.Rows(1).Cells(0).SetDirection(Direction.RightToLeft)
                    t2.Rows(1).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t2.Rows(1).Cells(0).Paragraphs(0).Bold()
                    t2.Rows(1).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t2.Rows(1).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t2.Rows(1).Cells(0).SetBorder(TableCellBorderType.Left, border)

                    t2.Rows(2).MergeCells(0, 1)
                    t2.Rows(2).Cells(0).Paragraphs.Last.Remove(False)
                    t2.Rows(2).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t2.Rows(2).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t2.Rows(2).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t2.Rows(2).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    ' The same barcode image and number as the package's piece labels, so the
                    ' extra labels scan to the same package.
                    Dim img = document.AddImage(imagePath)
                    Dim pic = img.CreatePicture
                    pic.Width = 110
                    pic.Height = 15
                    t2.Rows(3).MergeCells(0, 1)
                    t2.Rows(3).Cells(0).Paragraphs.Last.Remove(False)
                    t2.Rows(3).Cells(0).Paragraphs(0).AppendPicture(pic).Alignment = Alignment.center
                    t2.Rows(3).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t2.Rows(3).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t2.Rows(3).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t2.Rows(3).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    t2.Rows(4).MergeCells(0, 1)
                    t2.Rows(4).Cells(0).Paragraphs.Last.Remove(False)
                    t2.Rows(4).Cells(0).Paragraphs(0).Append(barcodenumber).Color(ColorTranslator.FromHtml("#000")).Font("Arial").FontSize(10).Alignment = Alignment.center
                    t2.Rows(4).Cells(0).VerticalAlignment = VerticalAlignment.Bottom
                    t2.Rows(4).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t2.Rows(4).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t2.Rows(4).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t2.Rows(4).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    ' Unlike the other merged rows, no paragraph is removed here, so this cell
                    ' keeps both of its empty paragraphs.
                    t2.Rows(5).MergeCells(0, 1)
                    t2.Rows(5).Cells(0).SetBorder(TableCellBorderType.Right, border)
                    t2.Rows(5).Cells(0).SetBorder(TableCellBorderType.Bottom, border)
                    t2.Rows(5).Cells(0).SetBorder(TableCellBorderType.Left, border)
                    t2.Rows(5).Cells(0).SetBorder(TableCellBorderType.Top, border)

                    ' A section break only between the two extra labels. The break before the next
                    ' package comes from the top of the outer loop.
                    If index2 = 0 Then
                        document.InsertSectionPageBreak()
                    End If
                Next
            End If
        Next

        ' Saving must happen before printing, because PrintWordDocument opens the file by path,
        ' rebuilt from the same random number.
        document.Save("")
        Try
            ' Any print failure is swallowed. The saved label file stays in the folder and no
            ' message is shown.
            PrintWordDocument("C:/Labels/Label_" + FileRand + ".doc")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter moves the cursor on to the package count field. The visibility check runs on every key
    ''' press, not only on Enter.
    ''' </summary>
    Private Sub txtCustomerNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCustomerNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPackagesCount.Focus()
        End If

        ' KeyDown fires before the pressed key changes the text, so this tests the value as it was
        ' before the keystroke. The alias name box, its label and the sub-customer list show only
        ' when that value is exactly "1" and CustomerWsUse is set.
        If txtCustomerNo.Text = "1" And CustomerWsUse Then
            txtCustomerAliasName.Visible = True
            lblCustomerAliasName.Visible = True
            cbSubCustomerName.Visible = True
        Else
            ' Any other value, or CustomerWsUse being off, hides all three controls again, so they
            ' never stay visible after the number changes.
            txtCustomerAliasName.Visible = False
            lblCustomerAliasName.Visible = False
            cbSubCustomerName.Visible = False
        End If
    End Sub

End Class
