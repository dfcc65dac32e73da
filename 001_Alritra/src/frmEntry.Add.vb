' Adds an invoice entry from the form. btnAdd_Click checks the inputs and builds a row in the
' in-memory table pubDt, giving it the next PubID and a barcode. It then refreshes the grid and
' updates or inserts the same invoice in the database, and can print its barcode on a background
' thread. When the refund box is checked, a second entry for the same invoice is added to pubDt
' with zero totals. newGetBarcode continues from the highest barcode in pubDt, or from the user's
' stored current barcode when pubDt has none. btnCompute_Click sets the cheque date from a number
' of days.
Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every check below exits before anything is changed, so a rejected click leaves pubDt, PubID
    ''' and the database untouched.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' A typed barcode is checked only in manual mode: it must be present, numeric and exactly
        ' 12 characters long, so "12345" is rejected and "123456789012" passes.
        If AutoGenerateBarcode = False Then
            If String.IsNullOrEmpty(txtBarcode.Text) Then
                MessageBox.Show("ادخل الباركود")
                Exit Sub
            Else
                If IsNumeric(txtBarcode.Text) Then
                    If txtBarcode.Text.Length <> 12 Then
                        MessageBox.Show("يجب ان يكون عدد خانات الباركود 12 خانة فقط")
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("ادخل الباركود")
                    Exit Sub
                End If
            End If

        End If


        ' The text "-1" is rejected in both modes, so it never reaches a row as a barcode.
        If txtBarcode.Text = "-1" Then
            MessageBox.Show("لا يوجد باركود معرف للعميل  .. لا يمكن انشاء باركود تلقائي ")
            MessageBox.Show("لا يمكن تخزين باركود بقيمة -1")
            Exit Sub
        End If

        ' TryParse is used only as a test and its parsed value is discarded; the number is read
        ' again with CInt when the row is filled.
        If Not Integer.TryParse(txtCustomerNo.Text, Nothing) Then
            MessageBox.Show("تأكد من ادخال رقم الزبون")

            Exit Sub
        End If

        If Not Integer.TryParse(txtInvoiceNo.Text, Nothing) Then
            MessageBox.Show("تأكد من ادخال رقم الفاتورة ")

            Exit Sub
        End If
        ' An empty piece count becomes "1" here, before the numeric test below runs.
        If String.IsNullOrEmpty(txtPieces.Text) Then
            txtPieces.Text = "1"
        End If
        ' A blank or non-numeric piece count, or one below 1, becomes 1.
        If IsNumeric(txtPieces.Text) Then
            If CInt(txtPieces.Text) < 1 Then txtPieces.Text = "1"
        Else
            txtPieces.Text = "1"
        End If
        If String.IsNullOrEmpty(txtInvoiceNo.Text) Then txtInvoiceNo.Text = "0"
        ' Empty secondary invoice numbers and all empty totals become "0", so the CInt and CDec
        ' conversions that fill the row have a number to read.
        If String.IsNullOrEmpty(txtInvoiceNo2.Text) Then txtInvoiceNo2.Text = "0"
        If String.IsNullOrEmpty(txtInvoiceNo3.Text) Then txtInvoiceNo3.Text = "0"
        If String.IsNullOrEmpty(txtInvoiceNo4.Text) Then txtInvoiceNo4.Text = "0"
        If String.IsNullOrEmpty(txtInvoiceTotal.Text) Then txtInvoiceTotal.Text = "0"
        If String.IsNullOrEmpty(txtInvoiceTotal2.Text) Then txtInvoiceTotal2.Text = "0"
        If String.IsNullOrEmpty(txtInvoiceTotal3.Text) Then txtInvoiceTotal3.Text = "0"
        If String.IsNullOrEmpty(txtInvoiceTotal4.Text) Then txtInvoiceTotal4.Text = "0"
        Dim exists As Boolean = False
        ' The duplicate test covers only the rows already in pubDt. An invoice that is already in
        ' the database is caught later, where it is updated instead of inserted.
        For Each R As DAL2.InvoicesRow In pubDt.Rows
            If txtInvoiceNo.Text = R.InvoiceNo Then
                exists = True
            End If
        Next
        If exists = True Then
            MessageBox.Show("تم اضافة هذه الفاتورة مسبقاً")
            Exit Sub
        End If

        ' Each checked payment or extra option must have its amount entered. Unchecked options are
        ' stored with zero amounts further down.
        If cbCheque.Checked = True Then
            If String.IsNullOrEmpty(txtChequeAmount.Text) Then
                MessageBox.Show("ادخل قيمة الشيك")
                Exit Sub
            End If
        End If

        If cbCash.Checked = True Then
            If String.IsNullOrEmpty(txtCashAmount.Text) Then
                MessageBox.Show("ادخل  قيمة الكاش")
                Exit Sub
            End If
        End If

        If cbExtraWeight.Checked Then
            If String.IsNullOrEmpty(txtExtraWeight.Text) Then
                MessageBox.Show("ادخل الوزن الاضافة")
                Exit Sub
            End If
        End If

        If cbCollecting.Checked = True Then
            If String.IsNullOrEmpty(txtCollectingAmount.Text) Then
                MessageBox.Show("ادخل قيمة التحصيل ")
                Exit Sub
            End If
        End If
        Dim curRow As DAL2.InvoicesRow
        curRow = pubDt.NewInvoicesRow
        curRow.InvoiceNo = CInt(txtInvoiceNo.Text)
        curRow.Notes = txtNotes.Text
        curRow.EntryDate = Today.Date
        curRow.InvoiceTotal = txtInvoiceTotal.Text
        curRow.InvoiceNo2 = CInt(txtInvoiceNo2.Text)
        curRow.InvoiceTotal2 = CDec(txtInvoiceTotal2.Text)
        curRow.IsExported = False

        curRow.InvoiceNo3 = CInt(txtInvoiceNo3.Text)
        curRow.InvoiceTotal3 = CDec(txtInvoiceTotal3.Text)
        curRow.InvoiceNo4 = CInt(txtInvoiceNo4.Text)
        curRow.InvoiceTotal4 = CDec(txtInvoiceTotal4.Text)
        Dim d As New Date
        ' The date must be typed day first, as dd/MM/yyyy. If parsing fails, TryParseExact sets d
        ' to Date.MinValue, and that value is stored.
        Date.TryParseExact(txtInvoiceDate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, d)
        curRow.InvoiceDate = d
        curRow.Pieces = CInt(txtPieces.Text)
        curRow.CustomerName = txtCustomerName.Text
        curRow.CustomerID = CInt(txtCustomerNo.Text)
        curRow.SubCustomer = txtCustomerName2.Text
        ' With this box checked, the sub-customer name replaces whatever was typed in the notes.
        If cbIgnoreCustomerName.Checked Then curRow.Notes = txtCustomerName2.Text
        If cbCash.Checked = True Then
            curRow.Cash = True
            curRow.CashVal = txtCashAmount.Text
        Else
            curRow.Cash = False
            curRow.CashVal = 0
        End If
        If cbExtraWeight.Checked = True Then
            curRow.IsExtraWeight = True
            curRow.ExtraWeight = txtExtraWeight.Text
        Else
            curRow.IsExtraWeight = False
            curRow.ExtraWeight = False

        End If
        If cbCheque.Checked = True Then
            curRow.Cheque = True
            curRow.ChequeVAl = txtChequeAmount.Text

            curRow.ChequeDate = dtpChequeDate.Value

        Else
            curRow.Cheque = False
            curRow.ChequeVAl = 0

        End If
        If cbCollecting.Checked = True Then
            curRow.Collecting = True
            curRow.CollectingVal = CDec(txtCollectingAmount.Text)
        Else
            curRow.Collecting = False
            curRow.CollectingVal = 0
        End If
        curRow.Receipt = cbReceipt.Checked
        curRow.Refrigerant = cbRefrigerant.Checked
        curRow.Online = cbOnline.Checked
        curRow.Stamp = cbStamp.Checked
        curRow.Stand = cbStand.Checked
        curRow.IsControled = cbAdwyehMorsdeh.Checked
        curRow.IsFragile = cbFragile.Checked
        curRow.IsRefund = cbRefund.Checked
        ' In manual mode this call still checks that the user has a barcode row, then returns 0,
        ' and the typed barcode overwrites that value further down.
        curRow.Barcode = newGetBarcode()
        ' Without a barcode row for the user, auto mode has no barcode to give, so nothing is added.
        If AutoGenerateBarcode And curRow.Barcode = "0" Then Exit Sub
        ' PubID is raised only after the barcode check has passed, so an add that stops there uses
        ' up no ID.
        PubID += 1
        curRow.ID = PubID
        If AutoGenerateBarcode = False Then curRow.Barcode = txtBarcode.Text
        ' The row has to be in pubDt and the grid renumbered before the serial number is read from
        ' the grid's last row.
        pubDt.Rows.Add(curRow)
        fil_invoices()

        Dim ta As New DAL2TableAdapters.InvoicesTableAdapter
        Dim dtCheck As DAL2.InvoicesDataTable
        ' The database is searched by invoice number: if a row is found it is updated, otherwise
        ' one is inserted. The cheque date is sent only when the cheque box is checked, and
        ' Nothing is sent otherwise.
        dtCheck = (New DAL2TableAdapters.InvoicesTableAdapter).GetDataBy_InvoiceNo(curRow.InvoiceNo)
        ' serialNo is the sequence number that fill_Barcodes_Sno just wrote into column 1 of the
        ' grid's last row.
        Dim serialNo As Integer = CInt(dgvData.Rows(dgvData.Rows.Count - 1).Cells(1).Value)
        If curRow.Cheque Then
            If dtCheck.Rows.Count > 0 Then
                ' Update_By_InvoiceNo passes curRow.EntryDate. Insert passes Now instead.
                ta.Update_By_InvoiceNo(curRow.CustomerName, curRow.CustomerID, curRow.InvoiceDate, curRow.Cash, curRow.CashVal, curRow.Cheque,
                                       curRow.ChequeVAl, curRow.ChequeDate, curRow.InvoiceTotal, curRow.Collecting, curRow.CollectingVal, curRow.Pieces,
                                       curRow.Barcode, curRow.Stand, curRow.Receipt, curRow.Refrigerant, curRow.IsExported, curRow.EntryDate,
                                       curRow.IsControled, curRow.Stamp, curRow.Online, curRow.Notes, curRow.InvoiceNo2, curRow.InvoiceTotal2,
                                       curRow.InvoiceNo3, curRow.InvoiceTotal3, curRow.InvoiceNo4, curRow.InvoiceTotal4, UserName, curRow.IsFragile, curRow.IsExtraWeight, curRow.ExtraWeight, curRow.IsRefund, curRow.SubCustomer, serialNo, curRow.InvoiceNo)

            Else
                ' Insert and Update_By_InvoiceNo take their arguments in different orders.
                ' UserName and the sub-customer come at different positions in each, so match them
                ' carefully when adding a column.
                ta.Insert(curRow.InvoiceNo, curRow.CustomerName, curRow.CustomerID, curRow.InvoiceDate, curRow.Cash, curRow.CashVal, curRow.Cheque,
                          curRow.ChequeVAl, curRow.ChequeDate, curRow.InvoiceTotal, curRow.Collecting, curRow.CollectingVal, curRow.Pieces,
                          curRow.Barcode, curRow.Stand, curRow.Receipt, curRow.Refrigerant, curRow.IsExported, Now, curRow.IsControled,
                          curRow.Stamp, curRow.Online, curRow.Notes, curRow.InvoiceNo2, curRow.InvoiceTotal2,
                          curRow.InvoiceNo3, curRow.InvoiceTotal3, curRow.InvoiceNo4, curRow.InvoiceTotal4, curRow.IsFragile, curRow.IsExtraWeight, curRow.ExtraWeight, curRow.IsRefund, UserName, txtCustomerName2.Text, serialNo)
            End If
        Else
            If dtCheck.Rows.Count > 0 Then
                ta.Update_By_InvoiceNo(curRow.CustomerName, curRow.CustomerID, curRow.InvoiceDate, curRow.Cash, curRow.CashVal, curRow.Cheque,
                                       curRow.ChequeVAl, Nothing, curRow.InvoiceTotal, curRow.Collecting, curRow.CollectingVal, curRow.Pieces,
                                       curRow.Barcode, curRow.Stand, curRow.Receipt, curRow.Refrigerant, curRow.IsExported, curRow.EntryDate, curRow.IsControled, curRow.Stamp,
                                       curRow.Online, curRow.Notes, curRow.InvoiceNo2, curRow.InvoiceTotal2, curRow.InvoiceNo3, curRow.InvoiceTotal3,
                                       curRow.InvoiceNo4, curRow.InvoiceTotal4, UserName, curRow.IsFragile, curRow.IsExtraWeight, curRow.ExtraWeight, curRow.IsRefund, curRow.SubCustomer, serialNo, curRow.InvoiceNo)

            Else
                ta.Insert(curRow.InvoiceNo, curRow.CustomerName, curRow.CustomerID, curRow.InvoiceDate, curRow.Cash, curRow.CashVal, curRow.Cheque,
                          curRow.ChequeVAl, Nothing, curRow.InvoiceTotal, curRow.Collecting, curRow.CollectingVal, curRow.Pieces,
                          curRow.Barcode, curRow.Stand, curRow.Receipt, curRow.Refrigerant, curRow.IsExported, Now, curRow.IsControled,
                          curRow.Stamp, curRow.Online, curRow.Notes, curRow.InvoiceNo2, curRow.InvoiceTotal2,
                          curRow.InvoiceNo3, curRow.InvoiceTotal3, curRow.InvoiceNo4, curRow.InvoiceTotal4, curRow.IsFragile, curRow.IsExtraWeight, curRow.ExtraWeight, curRow.IsRefund, UserName, txtCustomerName2.Text, serialNo)
            End If
        End If

        If AutoPrintBarcode Then
            ' The ID is read here, so the thread prints this entry even when curRow is reassigned
            ' below to a return entry before the thread runs.
            Dim printID As Integer = curRow.ID
            ' The lambda is wrapped in a ThreadStart delegate, so printing runs on its own thread
            ' and does not hold up this handler.
            Dim t As New Threading.ThreadStart(Sub() PrintBarcode(printID))
            Dim th As New Threading.Thread(AddressOf t.Invoke)
            th.Start()
        End If


        ' A refund adds a second entry that copies this invoice's customer, payment and flag
        ' fields. The UI thread is paused for 1.5 seconds first.
        If cbRefund.Checked = True Then
            System.Threading.Thread.Sleep(1500)

            curRow = pubDt.NewInvoicesRow

            curRow.Notes = txtNotes.Text
            curRow.InvoiceNo = CInt(txtInvoiceNo.Text)
            curRow.EntryDate = Today.Date
            curRow.InvoiceTotal = txtInvoiceTotal.Text
            curRow.InvoiceNo2 = CInt(txtInvoiceNo2.Text)
            curRow.InvoiceTotal2 = CDec(txtInvoiceTotal2.Text)
            curRow.IsExported = False

            curRow.InvoiceNo3 = CInt(txtInvoiceNo3.Text)
            curRow.InvoiceTotal3 = CDec(txtInvoiceTotal3.Text)
            curRow.InvoiceNo4 = CInt(txtInvoiceNo4.Text)
            curRow.InvoiceTotal4 = CDec(txtInvoiceTotal4.Text)

            d = New Date
            Date.TryParseExact(txtInvoiceDate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, d)
            curRow.InvoiceDate = d
            curRow.Pieces = CInt(txtPieces.Text)
            curRow.CustomerName = txtCustomerName.Text
            curRow.CustomerID = CInt(txtCustomerNo.Text)

            If cbIgnoreCustomerName.Checked Then curRow.Notes = txtCustomerName2.Text
            If cbCash.Checked = True Then
                curRow.Cash = True
                curRow.CashVal = txtCashAmount.Text
            Else
                curRow.Cash = False
                curRow.CashVal = 0
            End If
            If cbExtraWeight.Checked = True Then
                curRow.IsExtraWeight = True
                curRow.ExtraWeight = txtExtraWeight.Text
            Else
                curRow.ExtraWeight = False
                curRow.IsExtraWeight = False

            End If
            If cbCheque.Checked = True Then
                curRow.Cheque = True
                curRow.ChequeVAl = txtChequeAmount.Text

                curRow.ChequeDate = dtpChequeDate.Value

            Else
                curRow.Cheque = False
                curRow.ChequeVAl = 0

            End If
            If cbCollecting.Checked = True Then
                curRow.Collecting = True
                curRow.CollectingVal = CDec(txtCollectingAmount.Text)
            Else
                curRow.Collecting = False
                curRow.CollectingVal = 0
            End If
            curRow.Receipt = cbReceipt.Checked
            curRow.Refrigerant = cbRefrigerant.Checked
            curRow.Online = cbOnline.Checked
            curRow.Stamp = cbStamp.Checked
            curRow.Stand = cbStand.Checked
            curRow.IsControled = cbAdwyehMorsdeh.Checked
            curRow.IsFragile = cbFragile.Checked

            curRow.IsRefund = cbRefund.Checked
            PubID += 1
            curRow.ID = PubID

            ' The copied totals and piece count are set to zero, so the return entry carries no
            ' amounts.
            curRow.InvoiceTotal = 0
            curRow.InvoiceTotal2 = 0
            curRow.InvoiceTotal3 = 0
            curRow.InvoiceTotal4 = 0
            curRow.Pieces = 0

            ' The first entry is already in pubDt, so its barcode is now the maximum. If the first
            ' entry got 5001, this entry gets 5002. In manual mode both entries get the typed
            ' barcode.
            curRow.Barcode = newGetBarcode()

            If AutoGenerateBarcode = False Then curRow.Barcode = txtBarcode.Text
            pubDt.Rows.Add(curRow)
            fil_invoices()

            If AutoPrintBarcode Then
                ' PubID is read here, when the thread is created, not when it runs.
                Dim printID As Integer = PubID
                Dim t As New Threading.ThreadStart(Sub() PrintBarcode(printID))
                Dim th As New Threading.Thread(AddressOf t.Invoke)
                th.Start()
            End If
        End If
        ' The form is cleared, and focus returns to the invoice search box, ready for the next
        ' entry.
        EmptyFields()

        txtInvoiceNoSearch.Text = ""
        txtInvoiceNoSearch.Focus()

    End Sub
    ''' <summary>
    ''' Returns 0 when the user has no row in the barcode table or when auto mode is off. Otherwise
    ''' it returns the next barcode as a Long.
    ''' </summary>
    Private Function newGetBarcode() As Long

        Dim failresult As Long = 0

        Dim dtUserBarcode As DAL2.BarcodesDataTable
        dtUserBarcode = (New DAL2TableAdapters.BarcodesTableAdapter).GetDataBy_UserID(UserName)
        If dtUserBarcode.Rows.Count = 0 Then
            MessageBox.Show("يجب اضافة باركود من شاشة ادارة الباركود")
            Return failresult
        End If
        If AutoGenerateBarcode = False Then Return failresult
        ' Only barcodes above 0 count. For example, if pubDt holds 1005 and 1007, the result is
        ' 1008.
        Dim maxValue As Long = GetMaxNumberInDt()
        If maxValue = 0 Then
            ' If pubDt has no barcode above 0, numbering continues from the user's stored
            ' CurrentBarcode: a stored value of 5000 gives 5001.
            maxValue = CLng((New DAL2TableAdapters.BarcodesTableAdapter).GetDataBy_UserID(UserName)(0).CurrentBarcode)

        End If
        Return maxValue + 1
    End Function
    ''' <summary>
    ''' Refreshes the grid by delegating to fill_Barcodes_Sno.
    ''' </summary>
    Private Sub fil_invoices()
        fill_Barcodes_Sno()
    End Sub

    Private Function GetMaxNumberInDt() As Long

        Dim maxn As Long = 0

        For Each r As DAL2.InvoicesRow In pubDt.Rows
            ' A row whose barcode cannot be read or compared as a number throws here, and that row
            ' is skipped without stopping the scan.
            Try
                If r.Barcode > maxn Then maxn = r.Barcode
            Catch ex As Exception

            End Try
        Next
        Return maxn
    End Function

    ''' <summary>
    ''' Rebinds the grid to pubDt and writes a 1-based sequence number into column 1 of each grid
    ''' row. The last of these numbers is the serial that btnAdd_Click sends to the database.
    ''' </summary>
    Private Sub fill_Barcodes_Sno()
        dgvData.DataSource = pubDt
        Dim sno As Integer = 1

        For Each r As DataGridViewRow In dgvData.Rows
            r.Cells(1).Value = sno.ToString
            sno += 1
        Next
    End Sub

    ''' <summary>
    ''' Sets the cheque date to today plus the entered number of days. For example, 30 gives the
    ''' date 30 days after today, and a negative number gives an earlier date.
    ''' </summary>
    Private Sub btnCompute_Click(sender As Object, e As EventArgs) Handles btnCompute.Click

        If String.IsNullOrEmpty(txtDaysCount.Text) Then
            MessageBox.Show("ادخل عدد الايام")
            Exit Sub
        End If
        If Not IsNumeric(txtDaysCount.Text) Then
            MessageBox.Show("ادخل عدد الايام")
            Exit Sub
        End If
        Dim d As Date = Today.Date
        ' CInt rounds decimal input to the nearest even whole number, so "2.5" adds 2 days and
        ' "3.5" adds 4.
        d = d.AddDays(CInt(txtDaysCount.Text))
        dtpChequeDate.Value = d
    End Sub

End Class
