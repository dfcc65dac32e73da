' Loads the logged-in client's invoices into the in-memory table pubDt that the entry form works
' from, applies settings flags to the form, and exports that table to a new Excel workbook before
' marking each listed invoice as exported. On load the form copies credentials from frmMain, reads
' the settings, fetches the customer list as JSON from a web service, then calls fill_firstLoad,
' which fills pubDt and passes control to fil_invoices. The shared state is pubDt and the PubID
' counter that numbers its rows. btnExcel_Click and btnUpdate_Click both change pubDt, and the
' export replaces it with an empty table. Leave handlers on the extra invoice number boxes look up
' each invoice's total for the chosen customer.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies each invoice of the client named by Me.UserName into pubDt and gives each copy a
    ''' local ID from PubID, then refreshes the display through fil_invoices. It must run after
    ''' frmEntry_Load has created pubDt and set UserName.
    ''' </summary>
    Private Sub fill_firstLoad()

        Dim dt1 As DAL2.InvoicesDataTable
        Dim ta1 As New DAL2TableAdapters.InvoicesTableAdapter
        dt1 = ta1.GetDataBy_ClientID(Me.UserName)


        For Each row As DAL2.InvoicesRow In dt1.Rows
            Dim dr As DAL2.InvoicesRow = pubDt.NewInvoicesRow
            dr.InvoiceNo = row.InvoiceNo
            dr.Notes = row.Notes
            dr.EntryDate = row.EntryDate
            dr.InvoiceTotal = row.InvoiceTotal
            dr.Barcode = row.Barcode
            dr.InvoiceNo2 = row.InvoiceNo2

            ' Null second, third and fourth totals become 0, so later code reading these rows sees
            ' a number. A null cheque date is written as Nothing instead.
            If row.IsInvoiceTotal2Null Then
                dr.InvoiceTotal2 = 0
            Else
                dr.InvoiceTotal2 = row.InvoiceTotal2
            End If

            dr.IsExported = row.IsExported

            dr.InvoiceNo3 = row.InvoiceNo3
            If row.IsInvoiceTotal3Null Then
                dr.InvoiceTotal3 = 0
            Else
                dr.InvoiceTotal3 = row.InvoiceTotal3
            End If

            dr.InvoiceNo4 = row.InvoiceNo4
            If row.IsInvoiceTotal4Null Then
                dr.InvoiceTotal4 = 0
            Else
                dr.InvoiceTotal4 = row.InvoiceTotal4
            End If

            ' Reading a null InvoiceDate through the typed row throws, so the catch falls back to
            ' today's date.
            Try
                dr.InvoiceDate = row.InvoiceDate
            Catch ex As Exception
                dr.InvoiceDate = Now.Date
            End Try

            dr.Pieces = row.Pieces
            dr.CustomerName = row.CustomerName
            dr.CustomerID = row.CustomerID
            dr.Cash = row.Cash
            dr.CashVal = row.CashVal
            dr.IsExtraWeight = row.IsExtraWeight
            dr.ExtraWeight = row.ExtraWeight
            dr.Cheque = row.Cheque
            dr.ChequeVAl = row.ChequeVAl
            If row.IsChequeDateNull Then
                dr.ChequeDate = Nothing
            Else
                dr.ChequeDate = row.ChequeDate
            End If

            dr.Collecting = row.Collecting
            dr.CollectingVal = row.CollectingVal
            dr.Receipt = row.Receipt
            dr.Refrigerant = row.Refrigerant
            dr.Online = row.Online
            dr.Stamp = row.Stamp
            dr.Stand = row.Stand
            dr.IsControled = row.IsControled
            dr.IsFragile = row.IsFragile
            dr.IsRefund = row.IsRefund

            ' PubID is incremented before it is used. If it starts at 0, the first row gets ID 1.
            ' A refund pair takes two consecutive IDs, for example 5 for the real row and 6 for
            ' the zeroed copy.
            PubID += 1
            dr.ID = PubID
            pubDt.Rows.Add(dr)

            ' A refund invoice is added twice. The first row carries the real totals and pieces.
            ' The second repeats every field, including barcode and invoice number, then has its
            ' four totals and Pieces set to 0 just before it is added.
            If row.IsRefund Then
                dr = pubDt.NewInvoicesRow
                dr.Barcode = row.Barcode
                dr.InvoiceNo = row.InvoiceNo
                dr.Notes = row.Notes
                dr.EntryDate = row.EntryDate
                dr.InvoiceTotal = row.InvoiceTotal
                dr.InvoiceNo2 = row.InvoiceNo2

                If row.IsInvoiceTotal2Null Then
                    dr.InvoiceTotal2 = 0
                Else
                    dr.InvoiceTotal2 = row.InvoiceTotal2
                End If

                dr.IsExported = row.IsExported

                dr.InvoiceNo3 = row.InvoiceNo3
                If row.IsInvoiceTotal3Null Then
                    dr.InvoiceTotal3 = 0
                Else
                    dr.InvoiceTotal3 = row.InvoiceTotal3
                End If

                dr.InvoiceNo4 = row.InvoiceNo4
                If row.IsInvoiceTotal4Null Then
                    dr.InvoiceTotal4 = 0
                Else
                    dr.InvoiceTotal4 = row.InvoiceTotal4
                End If

                Try
                    dr.InvoiceDate = row.InvoiceDate
                Catch ex As Exception
                    dr.InvoiceDate = Now.Date
                End Try

                dr.Pieces = row.Pieces
                dr.CustomerName = row.CustomerName
                dr.CustomerID = row.CustomerID
                dr.Cash = row.Cash
                dr.CashVal = row.CashVal
                dr.IsExtraWeight = row.IsExtraWeight
                dr.ExtraWeight = row.ExtraWeight
                dr.Cheque = row.Cheque
                dr.ChequeVAl = row.ChequeVAl
                If row.IsChequeDateNull Then
                    dr.ChequeDate = Nothing
                Else
                    dr.ChequeDate = row.ChequeDate
                End If

                dr.Collecting = row.Collecting
                dr.CollectingVal = row.CollectingVal
                dr.Receipt = row.Receipt
                dr.Refrigerant = row.Refrigerant
                dr.Online = row.Online
                dr.Stamp = row.Stamp
                dr.Stand = row.Stand
                dr.IsControled = row.IsControled
                dr.IsFragile = row.IsFragile
                dr.IsRefund = row.IsRefund

                PubID += 1
                dr.ID = PubID

                ' Zeroing happens after the full copy, so the second refund row keeps all other
                ' values of the source invoice.
                dr.InvoiceTotal = 0
                dr.InvoiceTotal2 = 0
                dr.InvoiceTotal3 = 0
                dr.InvoiceTotal4 = 0
                dr.Pieces = 0

                pubDt.Rows.Add(dr)

            End If
        Next

        fil_invoices()

    End Sub

    Private Sub frmEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' A fresh table is created here, before anything reads pubDt. fill_firstLoad at the end of
        ' this handler fills it.
        pubDt = New DAL2.InvoicesDataTable

        Me.txtInvoiceNoSearch.Focus()

        dgvData.AutoGenerateColumns = False

        ' These credentials feed both the customer web call below and the invoice query in
        ' fill_firstLoad.
        Me.txtClientName.Text = frmMain.ClientName
        Me.UserName = frmMain.UserName
        Me.Password = frmMain.Password

        Dim dt As DAL2.SettingsDataTable
        Dim ta As New DAL2TableAdapters.SettingsTableAdapter
        dt = ta.GetData()

        ' Settings are read by fixed row position. Rows 1 to 4 hold on/off flags in sValue, and
        ' row 5 holds a number in nValue. Only an empty table skips this block.
        If dt.Rows.Count > 0 Then

            If dt(1).sValue = True Then
                AutoPrintBarcode = True
            Else
                AutoPrintBarcode = False
            End If

            ' With automatic barcodes, the barcode box is disabled and shows a placeholder text,
            ' and txtPieces_KeyDown then skips past it.
            If dt(2).sValue = True Then
                AutoGenerateBarcode = True
                Me.txtBarcode.Text = "تلقائي"
                Me.txtBarcode.Enabled = False
            Else
                AutoGenerateBarcode = False
                Me.txtBarcode.Enabled = True
            End If

            ' The third flag shows or hides the three extra invoice number and total pairs
            ' together with their labels.
            If dt(3).sValue = True Then
                ShowInvoices = True
                Me.Label13.Visible = True
                Me.Label15.Visible = True
                Me.Label17.Visible = True
                Me.Label1.Visible = True
                Me.Label14.Visible = True
                Me.Label16.Visible = True
                Me.txtInvoiceNo2.Visible = True
                Me.txtInvoiceNo3.Visible = True
                Me.txtInvoiceNo4.Visible = True
                Me.txtInvoiceTotal2.Visible = True
                Me.txtInvoiceTotal3.Visible = True
                Me.txtInvoiceTotal4.Visible = True

            Else
                ShowInvoices = False
                Me.Label13.Visible = False
                Me.Label15.Visible = False
                Me.Label17.Visible = False
                Me.Label1.Visible = False
                Me.Label14.Visible = False
                Me.Label16.Visible = False
                Me.txtInvoiceNo2.Visible = False
                Me.txtInvoiceNo3.Visible = False
                Me.txtInvoiceNo4.Visible = False
                Me.txtInvoiceTotal2.Visible = False
                Me.txtInvoiceTotal3.Visible = False
                Me.txtInvoiceTotal4.Visible = False

            End If

            If dt(4).sValue = True Then
                btnPrintAll.Visible = True
            Else
                btnPrintAll.Visible = False
            End If

            ExtraBarcode = dt(5).nValue
        End If

        ' If the web call or the JSON parse fails, the error is swallowed and jsonCustomersArray
        ' keeps whatever value it had. The response must be an object whose "Customers" token is
        ' an array, or the cast throws and is caught the same way.
        Try

            Dim strCustomersJobject As String = web.getCustomers(UserName, Password, "%")
            Dim jobject As JObject = JObject.Parse(strCustomersJobject)
            jsonCustomersArray = DirectCast(jobject("Customers"), JArray)

        Catch ex As Exception

        End Try
        ' Tab index 0 and Select give the invoice search box keyboard focus. The earlier Focus
        ' call runs while the form is not yet shown.
        Me.txtInvoiceNoSearch.TabStop = True
        Me.txtInvoiceNoSearch.TabIndex = 0

        Me.txtInvoiceNoSearch.Select()
        ' The date box is filled as day/month/year, for example 05/03/2024 for 5 March.
        Me.txtInvoiceDate.Text = Now.Date.ToString("dd/MM/yyyy")

        fill_firstLoad()

    End Sub



    ''' <summary>
    ''' Pressing Enter in the pieces box moves to the barcode box, or straight to Add when barcodes
    ''' are generated automatically.
    ''' </summary>
    Private Sub txtPieces_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPieces.KeyDown
        If e.KeyCode = Keys.Enter Then
            If AutoGenerateBarcode Then
                Me.btnAdd.Focus()
            Else
                Me.txtBarcode.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' The customer name and ID are copied from the popup only when it closes with OK. Any error
    ''' here is ignored.
    ''' </summary>
    Private Sub btnSearchForClient_Click(sender As Object, e As EventArgs) Handles btnSearchForClient.Click

        Try

            Dim frm As New frmCustomerPopup
            If frm.ShowDialog = DialogResult.OK Then
                Me.txtCustomerName.Text = frm.CustomerName
                Me.txtCustomerNo.Text = frm.CustomerID
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the ping succeeds. Any exception, such as no network or a failed name
    ''' lookup, counts as no connection.
    ''' </summary>
    Public Shared Function CheckForInternetConnection() As Boolean
        Try
            Return My.Computer.Network.Ping("www.connectivity-check.example")
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' The export refuses an empty list, asks for confirmation and requires a successful ping. It
    ''' then writes pubDt to a new visible workbook and marks each invoice exported in the database.
    ''' Next it stores a barcode for the user, prints the manifest, and finally clears the form and
    ''' pubDt. The database steps run even if the Excel part failed, because that exception only
    ''' shows a message box.
    ''' </summary>
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click

        If pubDt.Rows.Count = 0 Then
            MessageBox.Show("لا يمكن التصدير القائمة فارغة")
            Exit Sub
        End If

        If MsgBox("هل انت متأكد من اغلاق و تصدير المانفيست ؟", vbYesNo, "تنبيه") = vbYes Then

        Else
            Exit Sub

        End If


        If CheckForInternetConnection() = False Then
            MessageBox.Show("لا يمكن استخدام هذه الخاصية  وذلك لاتصال الجهاز بشبكة الانترنت")
            Exit Sub
        End If

        Try
            Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application
            Dim ExcelWkBk As Microsoft.Office.Interop.Excel.Workbook
            Dim ExcelWkSht As Microsoft.Office.Interop.Excel.Worksheet

            ExcelApp.Visible = True

            ExcelWkBk = ExcelApp.Workbooks.Add
            ExcelWkSht = ExcelWkBk.Sheets(1)

            ' Start at upper left corner (1, 1)
            Dim startRowIndex As Integer = 1
            Dim startColumnIndex As Integer = 1
            Dim rowIndex As Integer = 0
            Dim columnIndex As Integer = 0

            Dim excelRange As Microsoft.Office.Interop.Excel.Range


            columnIndex = 0
            ' Sheet row 1 gets the column names in pubDt column order, and data starts at row 2.
            ' pubDt row r, column c therefore lands in cell (r + 2, c + 1): row 0, column 0 goes
            ' to A2.
            For columnIndex = 0 To (Me.pubDt.Columns.Count - 1)
                ' Write the column name to the spreadsheet
                excelRange = CType(ExcelWkSht.Cells(startRowIndex, (startColumnIndex + columnIndex)), Microsoft.Office.Interop.Excel.Range)
                excelRange.Value2 = Me.pubDt.Columns(columnIndex).ColumnName
            Next columnIndex

            startRowIndex += 1
            ' Cycle through the rows
            For rowIndex = 0 To (Me.pubDt.Rows.Count - 1)
                For columnIndex = 0 To (Me.pubDt.Columns.Count - 1)
                    Try
                        excelRange = CType(ExcelWkSht.Cells(startRowIndex + rowIndex, (startColumnIndex + columnIndex)), Microsoft.Office.Interop.Excel.Range)
                        ' DBNull is not Nothing, so it goes through ToString and is written as an
                        ' empty string. A cell that fails to write is skipped, and the export
                        ' continues.
                        excelRange.Value2 = If(((pubDt.Item(rowIndex).Item(pubDt.Columns.Item(columnIndex))) Is Nothing), "", pubDt.Item(rowIndex).Item(pubDt.Columns.Item(columnIndex)).ToString())
                    Catch
                        ' Ignore cells that cannot be written
                    End Try
                Next columnIndex

            Next rowIndex

            ' Autofit columns and rows
            ExcelWkSht.Columns.AutoFit()
            ExcelWkSht.Rows.AutoFit()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

        Dim Barcode As String = ""

        Me.txtInvoiceNoSearch.Text = ""

        Dim ta As New DAL2TableAdapters.InvoicesTableAdapter
        ' After the loop, Barcode holds the barcode of the last row in pubDt. That value is the
        ' one stored against the user.
        For Each row As DAL2.InvoicesRow In pubDt.Rows
            ta.Update_IsExported_By_InvoiceNo(True, row.InvoiceNo)
            Barcode = row.Barcode
        Next

        Dim ta2 As New DAL2TableAdapters.BarcodesTableAdapter
        ta2.UpdateBy_UserID(Barcode, Me.UserName)

        ' The manifest is printed before pubDt and the grid are cleared below, so it still sees
        ' the exported rows.
        btnPrintManifest_Click(sender, e)

        '-------------------
        Me.dgvData.DataSource = Nothing
        EmptyFields()

        ' A new empty table drops the exported rows. Later additions start from an empty list,
        ' while PubID keeps counting.
        pubDt = New DAL2.InvoicesDataTable
        ta.UpdateOrderNo(-1)
        '-------------------
    End Sub


    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' The second customer name box is editable only while this box is checked.
    ''' </summary>
    Private Sub cbIgnoreCustomerName_CheckedChanged(sender As Object, e As EventArgs) Handles cbIgnoreCustomerName.CheckedChanged
        If Me.cbIgnoreCustomerName.Checked Then
            Me.txtCustomerName2.Enabled = True
        Else
            Me.txtCustomerName2.Enabled = False
        End If
    End Sub



    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Me.btnUpdate.Visible = False
        Me.btnAdd.Visible = True
        EmptyFields()
    End Sub

    ''' <summary>
    ''' Update works as remove-then-add. It finds the first row whose barcode matches hfBarcode,
    ''' removes it, and calls btnAdd_Click to add the form's current values as a new row. If no row
    ''' matches, the failed remove is ignored and the values are still added.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click

        Dim dr2 As DAL2.InvoicesRow
        ' Remove the row with this barcode
        For Each row As DAL2.InvoicesRow In pubDt.Rows
            If row.Barcode = Me.hfBarcode.Text Then

                dr2 = row
                Exit For
            End If
        Next

        Try
            pubDt.Rows.Remove(dr2)
        Catch ex As Exception

        End Try

        btnAdd_Click(sender, e)

        Me.hfBarcode.Text = ""

        Me.btnUpdate.Visible = False
        Me.btnAdd.Visible = True
        MessageBox.Show("تم التعديل بنجاح")
    End Sub

    ''' <summary>
    ''' Leaving the second invoice number box looks up that invoice for the current customer number,
    ''' with the third argument False. The invoice's total is copied into the matching total box. An
    ''' empty box is skipped, and no match shows an error message. Boxes 3 and 4 below behave the
    ''' same way.
    ''' </summary>
    Private Sub txtInvoiceNo2_Leave(sender As Object, e As EventArgs) Handles txtInvoiceNo2.Leave
        If String.IsNullOrEmpty(Me.txtInvoiceNo2.Text) Then
            Exit Sub
        End If

        Dim tas As New DAL2TableAdapters.InvoicesTableAdapter
        Dim dts As DAL2.InvoicesDataTable
        dts = tas.GetDataBy_InvoiceNo_CustomerID(Me.txtInvoiceNo2.Text, Me.txtCustomerNo.Text, False)
        If dts.Rows.Count > 0 Then
            ' Only the first matching row is used if the query returns several.
            Me.txtInvoiceTotal2.Text = dts(0).InvoiceTotal
        Else
            MessageBox.Show("رقم الفاتورة غير صحيح")

        End If
    End Sub

    Private Sub txtInvoiceNo3_Leave(sender As Object, e As EventArgs) Handles txtInvoiceNo3.Leave
        If String.IsNullOrEmpty(Me.txtInvoiceNo3.Text) Then
            Exit Sub
        End If

        Dim tas As New DAL2TableAdapters.InvoicesTableAdapter
        Dim dts As DAL2.InvoicesDataTable
        dts = tas.GetDataBy_InvoiceNo_CustomerID(Me.txtInvoiceNo3.Text, Me.txtCustomerNo.Text, False)
        If dts.Rows.Count > 0 Then
            Me.txtInvoiceTotal3.Text = dts(0).InvoiceTotal
        Else
            MessageBox.Show("رقم الفاتورة غير صحيح")

        End If
    End Sub

    Private Sub txtInvoiceNo4_Leave(sender As Object, e As EventArgs) Handles txtInvoiceNo4.Leave
        If String.IsNullOrEmpty(Me.txtInvoiceNo4.Text) Then
            Exit Sub
        End If

        Dim tas As New DAL2TableAdapters.InvoicesTableAdapter
        Dim dts As DAL2.InvoicesDataTable
        dts = tas.GetDataBy_InvoiceNo_CustomerID(Me.txtInvoiceNo4.Text, Me.txtCustomerNo.Text, False)
        If dts.Rows.Count > 0 Then
            Me.txtInvoiceTotal4.Text = dts(0).InvoiceTotal
        Else
            MessageBox.Show("رقم الفاتورة غير صحيح")

        End If

    End Sub

    ''' <summary>
    ''' Each call seeds its own generator from a new Guid, so calls made within the same
    ''' millisecond differ. The result is from 1 to n - 1, so RandomNumber(10) gives 1 to 9.
    ''' </summary>
    Public Function RandomNumber(n As Integer) As Integer
        ' With n = 1 the call returns 1. With n below 1, Random.Next throws
        ' ArgumentOutOfRangeException, because its minimum would exceed its maximum.
        Dim rnd As New Random(Guid.NewGuid().GetHashCode())
        Return rnd.Next(1, n)
    End Function
End Class
