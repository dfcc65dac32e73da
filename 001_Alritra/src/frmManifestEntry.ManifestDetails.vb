' Handles the shipment lines of one manifest on the manifest entry form. It checks the typed
' fields, creates a manifest on the web service the first time a line is added, sends each line,
' and keeps OfflineManifestDetailsList in step with what the service accepted. Form load reads the
' settings rows in a fixed order into the flags CustomerWsUse, AutoPrintBarcode,
' AutoGenerateBarcode and ShowInvoices, which the add, update and barcode paths then read.
' pubManifestID is the shared state: it holds -1 until the first add creates a manifest, and after
' that the grid refresh, close and update calls use it. Every service reply is JSON parsed with
' JObject, and the code reads Result.Msg, Result.IsDone and similar keys from it.
Imports System.Web.Script.Serialization
Imports ClosedXML.Excel
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Threading
Partial Public Class frmManifestEntry
    Inherits Form

    ''' <summary>
    ''' Runs the checks in a fixed order, and each failed check shows a message and returns before
    ''' anything is sent. Only when all checks pass does it create the manifest if needed, send the
    ''' line, record it, print it and reset the form for the next line.
    ''' </summary>
    Private Sub addmanifestdetails()
        Dim exists = False

        ' A barcode already in the local list blocks the add outright. The loop does not stop at
        ' the first match, but one match is enough to set exists.
        For Each obj In OfflineManifestDetailsList
            If obj.Barcode = txtBarcode.Text Then
                exists = True
            End If
        Next

        Dim json As String

        If exists = True Then
            MessageBox.Show("يوجد خطا في عملية توليد باركود جديد .. من فضلك اغلق الشاشة و اعد تشغيلها")
            Return
        End If

        ' Manual entry must be numeric and exactly 12 characters long. For example, "12345678901"
        ' passes IsNumeric but fails on length, and "ABC" goes to the else branch. In auto mode
        ' the field was filled by GetNewBarcode, so these checks are skipped.
        If AutoGenerateBarcode = False Then
            If String.IsNullOrEmpty(txtBarcode.Text) Then
                MessageBox.Show("ادخل الباركود")
                Return

            End If

            If IsNumeric(txtBarcode.Text) Then
                If txtBarcode.Text.Length <> 12 Then
                    MessageBox.Show("يجب ان يكون عدد خانات الباركود 12 خانة فقط")
                    Return

                End If
            Else
                MessageBox.Show("ادخل الباركود")
                Return
            End If
        End If

        ' "-1" is the value GetNewBarcode writes when the service has no barcode for the customer.
        ' It is rejected in both modes.
        If txtBarcode.Text = "-1" Then
            MessageBox.Show("لا يوجد باركود معرف للعميل  .. لا يمكن انشاء باركود تلقائي ")
            MessageBox.Show("لا يمكن تخزين باركود بقيمة -1")
            Return
        End If

        ' The alias name field is shown only for customer number "1" with CustomerWsUse on. That
        ' is also the only case where an alias name is required below.
        If txtCustomerNo.Text = "1" And CustomerWsUse = True Then
            txtCustomerAliasName.Visible = True
            lblCustomerAliasName.Visible = True
        Else
            txtCustomerAliasName.Visible = False
            lblCustomerAliasName.Visible = False
        End If
        If CustomerWsUse = True Then
            If txtCustomerNo.Text.Trim() = "1" Then
                If String.IsNullOrEmpty(txtCustomerAliasName.Text) Then
                    MessageBox.Show("تاكد من ادخال اسم الزبون")
                    Return
                End If
            End If
        End If
        ' An empty or non-numeric count becomes "1", and a numeric count above 999 is rejected.
        ' For example, "abc" becomes "1", "1000" returns, and "2.5" passes and later CInt turns it
        ' into 2 through banker's rounding.
        If String.IsNullOrEmpty(txtPackagesCount.Text) Then
            txtPackagesCount.Text = "1"
        Else
            If IsNumeric(txtPackagesCount.Text) Then
                If CInt(txtPackagesCount.Text) > 999 Then
                    MessageBox.Show("تأكد من ادخال عدد الطرود")
                    Return
                End If
            Else
                txtPackagesCount.Text = "1"
            End If
        End If
        ' The first invoice number is required, must be numeric, and must be at least 1 after
        ' CInt. For example, "0" and "x12" are both rejected.
        If String.IsNullOrEmpty(txtInvoiceNo.Text) Then
            MessageBox.Show("تأكد من رقم الفاتورة")
            Return
        Else
            If IsNumeric(txtInvoiceNo.Text) Then
                If CInt(txtInvoiceNo.Text) < 1 Then
                    MessageBox.Show("تأكد من رقم الفاتورة")
                    Return
                End If
            Else
                MessageBox.Show("تأكد من رقم الفاتورة")
                Return
            End If
        End If

        ' A non-numeric first amount is replaced by "0" without telling the user, so the line is
        ' still sent.
        If String.IsNullOrEmpty(txtInvoiceAmount.Text) Then
            txtInvoiceAmount.Text = "0"
        Else
            If IsNumeric(txtInvoiceAmount.Text) Then
            Else
                txtInvoiceAmount.Text = "0"
            End If
        End If

        If ShowInvoices = True Then

        End If

        ' Blank invoice numbers and amounts are set to "0" so the serialized line never carries
        ' empty strings for them. The first invoice number cannot be blank by this point because
        ' it was checked above.
        If String.IsNullOrEmpty(txtInvoiceNo.Text) Then
            txtInvoiceNo.Text = "0"
        End If

        If String.IsNullOrEmpty(txtInvoiceNo2.Text) Then
            txtInvoiceNo2.Text = "0"
        End If

        If String.IsNullOrEmpty(txtInvoiceNo3.Text) Then
            txtInvoiceNo3.Text = "0"
        End If

        If String.IsNullOrEmpty(txtInvoiceNo4.Text) Then
            txtInvoiceNo4.Text = "0"
        End If

        If String.IsNullOrEmpty(txtInvoiceAmount.Text) Then
            txtInvoiceAmount.Text = "0"
        End If
        If String.IsNullOrEmpty(txtInvoiceAmount2.Text) Then
            txtInvoiceAmount2.Text = "0"
        End If
        If String.IsNullOrEmpty(txtInvoiceAmount3.Text) Then
            txtInvoiceAmount3.Text = "0"
        End If
        If String.IsNullOrEmpty(txtInvoiceAmount4.Text) Then
            txtInvoiceAmount4.Text = "0"
        End If
        ' Each payment or weight option that is ticked needs its amount field filled in. Only
        ' emptiness is checked here, not whether the text is numeric.
        If cbCheque.Checked = True Then
            If String.IsNullOrEmpty(txtChequeAmount.Text) Then
                MessageBox.Show("ادخل قيمة الشيك")
                Return
            End If
        End If
        If cbCash.Checked = True Then
            If String.IsNullOrEmpty(txtCashAmount.Text) Then
                MessageBox.Show("ادخل  قيمة الكاش")
                Return
            End If
        End If

        If cbExtraWeight.Checked Then
            If String.IsNullOrEmpty(txtExtraWeight.Text) Then
                MessageBox.Show("ادخل الوزن الاضافة")
                Return
            End If
        End If

        If cbCollecting.Checked Then
            If String.IsNullOrEmpty(txtCollectingAmount.Text) Then
                MessageBox.Show("ادخل قيمة التحصيل ")
                Return
            End If
        End If
        ' An invoice number that is already in the local list needs confirmation. Yes carries on
        ' through the loop, so if several lines match, the question is asked once per match.
        For Each obj In OfflineManifestDetailsList
            If obj.InvoiceNo = txtInvoiceNo.Text Then
                If MsgBox("رقم الفاتورة مدخل مسبقأً هل انت متأكد من الاضافة مرة اخرى ؟", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, "تنبيه") = MsgBoxResult.Yes Then
                Else
                    Return
                End If

            End If
        Next

        Dim serializer = New JavaScriptSerializer()
        ' -1 means no manifest exists yet. The service creates one, and its ID and number are
        ' stored and shown on the form. If this fails, the method returns with pubManifestID still
        ' -1, so the next add tries again.
        If pubManifestID = -1 Then

            Try

                Dim res As String = web.AddNewManifest(UserName, Password)
                Dim AddnewManifestobj As JObject = JObject.Parse(res)
                pubManifestID = Integer.Parse(AddnewManifestobj("Result")("ManifestID").ToString())
                txtManifestNo.Text = AddnewManifestobj("Result")("ManifestNo").ToString()
                lblManifestID.Text = pubManifestID.ToString()

            Catch ex As Exception
                MessageBox.Show(" حدث خطا في AddNewManifest ")
                MessageBox.Show(ex.Message)
                Return
            End Try
        End If

        ' The line is an anonymous object whose properties can be changed. Each property takes the
        ' type of its initial value, so CustomerID is a String. The cheque date is always
        ' formatted as dd/MM/yyyy, even when cheque is not ticked.
        Dim manifestDetail = New With {
            .ManifestID = pubManifestID,
            .Barcode = txtBarcode.Text,
            .CustomerID = txtCustomerNo.Text,
            .CustomerName = txtCustomerName.Text,
            .Pieces = CInt(txtPackagesCount.Text),
            .InvoiceNo = txtInvoiceNo.Text,
            .InvoiceAmount = txtInvoiceAmount.Text,
            .InvoiceNo2 = txtInvoiceNo2.Text,
            .InvoiceNo2Amount = txtInvoiceAmount2.Text,
            .InvoiceNo3 = txtInvoiceNo3.Text,
            .InvoiceNo3Amount = txtInvoiceAmount3.Text,
            .InvoiceNo4 = txtInvoiceNo4.Text,
            .InvoiceNo4Amount = txtInvoiceAmount4.Text,
            .IsCheque = cbCheque.Checked,
            .IsCash = cbCash.Checked,
            .IsCollecting = cbCollecting.Checked,
            .IsRefrigerant = cbrefrigerant.Checked,
            .ChequeDate = dtpChequeDate.Value.ToString("dd/MM/yyyy"),
            .CashAmount = txtCashAmount.Text,
            .CollectingAmount = txtCollectingAmount.Text,
            .ChequeAmount = txtChequeAmount.Text,
            .IsStamp = cbStmp.Checked,
            .IsExtraWeight = cbExtraWeight.Checked,
            .IsFragile = cbFragile.Checked,
            .Notes = txtManifestDetailsNote.Text,
            .ExtraWeight = txtExtraWeight.Text,
            .CustomerWsUse = CustomerWsUse,
            .CustomerNameInClient = "",
            .IsControlled = cbControlled.Checked,
            .IsStand = cbStand.Checked,
            .IsOnline = cbOnline.Checked,
            .IsRefund = cbRefund.Checked,
            .SubCustomerName = "",
            .CustomerIDInClient = ""}
        ' With CustomerWsUse on, the alias becomes the client-side name. Otherwise the typed name
        ' and number go into the client fields, and CustomerID is fixed at 1, which is stored as
        ' "1" because the property is a String.
        If CustomerWsUse Then
            manifestDetail.CustomerNameInClient = txtCustomerAliasName.Text
        Else
            manifestDetail.CustomerNameInClient = txtCustomerName.Text
            manifestDetail.CustomerIDInClient = txtCustomerNo.Text
            manifestDetail.CustomerID = 1
        End If

        ' The sub-customer name is sent only when its box is ticked. Otherwise it stays the empty
        ' string set above.
        If cbSubCustomerName.Checked Then
            manifestDetail.SubCustomerName = txtSubCustomerName.Text
        End If

        ' The line is added to the local list before the service call. If that call fails or the
        ' service refuses the line, it is taken out of the list again, so it can be added again.
        OfflineManifestDetailsList.Add(manifestDetail)

        Try

            ' The line is wrapped as {ManifestDetails: ...} before serialization, and that is the
            ' shape the service call receives.
            json = web.Add_ManifestDetails(UserName, Password, serializer.Serialize(New With {.ManifestDetails = manifestDetail}))
        Catch ex As Exception
            OfflineManifestDetailsList.Remove(manifestDetail)
            MessageBox.Show(" حدث خطا في AddNewManifest 2 ")
            MessageBox.Show(ex.Message)
            Return
        End Try
        ' Result.IsDone false means the service refused the line. The local entry is removed and
        ' the service's Msg is shown.
        Dim addmanifestobj As JObject = JObject.Parse(json)
        If Not CBool(addmanifestobj("Result")("IsDone")) Then
            OfflineManifestDetailsList.Remove(manifestDetail)
            MessageBox.Show(addmanifestobj("Result")("Msg").ToString())
            Return
        End If

        ' Printing runs on its own thread so the form is not blocked. The thread reads the barcode
        ' from manifestDetail, which the reset below does not change, so clearing txtBarcode does
        ' not affect it.
        If (AutoPrintBarcode = True) Then

            Dim objThread As New Thread(Sub()
                                            PrintBarcodeOffline(manifestDetail.Barcode)
                                        End Sub)

            objThread.Start()
        End If
        ' The grid is reloaded from the service for the current manifest before the form is
        ' cleared.
        Fill_Grid(pubManifestID)
        lblManifestDetailsID.Text = ""
        txtBarcode.Text = ""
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
        txtCustomerName.Text = ""
        txtCashAmount.Text = ""
        txtCashAmount.Enabled = False
        cbCash.Checked = False
        cbCheque.Checked = False
        dtpChequeDate.Enabled = False
        txtChequeAmount.Enabled = False
        cbCollecting.Checked = False
        txtCollectingAmount.Enabled = False
        cbrefrigerant.Checked = False

        txtCustomerAliasName.Text = ""
        cbControlled.Checked = False
        cbFragile.Checked = False
        cbRefund.Checked = False
        cbOnline.Checked = False
        cbrefrigerant.Checked = False
        cbStand.Checked = False
        cbStmp.Checked = False
        txtCollectingAmount.Text = ""
        cbExtraWeight.Checked = False
        txtExtraWeight.Enabled = False
        txtExtraWeight.Text = ""
        cbSubCustomerName.Checked = False
        txtSubCustomerName.Text = ""
        btnUpdateManifestDetails.Visible = False
        btnNewManifestDetails.Visible = False
        btnCloseManifest.Visible = True
        btnAddManifestDetails.Visible = True
        lsbCustomers.Visible = False
        txtDaysCount.Text = ""
        txtPackagesCount.Text = "1"
        ' A new barcode is fetched after txtBarcode has been cleared, so the reset does not wipe
        ' it.
        GetNewBarcode()

        Me.txtCustomerNo.Focus()

    End Sub

    ''' <summary>
    ''' A missing connection only triggers a warning, and the user is still asked to confirm. On Yes
    ''' the manifest in pubManifestID is closed, the grid is refreshed, the service's Msg is shown
    ''' and the print button is revealed.
    ''' </summary>
    Private Sub btnCloseManifest_Click(sender As Object, e As EventArgs) Handles btnCloseManifest.Click
        If Not CheckForInternetConnection() Then
            MessageBox.Show("تأكد من اتصال الجهاز بشبكة الانترنت ")
        End If
        If MsgBox("هل انت متأكد من اغلاق  المانفيست ؟", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, "تنبيه") = MsgBoxResult.Yes Then
        Else
            Return
        End If
        Dim res As String = web.CloseManifest(UserName, Password, pubManifestID)
        Fill_Grid(pubManifestID)
        Dim Closemanifestobj As JObject = JObject.Parse(res)

        MessageBox.Show(Closemanifestobj("Result")("Msg").ToString(), "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Information)

        btnPrintManifest.Visible = True


    End Sub

    ''' <summary>
    ''' Uses the same barcode checks as adding a line, then sends the manifest header: ID, packages,
    ''' pieces and notes. The packages and pieces fields go through CInt before sending.
    ''' </summary>
    Private Sub btnUpdateManifest_Click(sender As Object, e As EventArgs) Handles btnUpdateManifest.Click
        If AutoGenerateBarcode = False Then
            If String.IsNullOrEmpty(txtBarcode.Text) Then
                MessageBox.Show("ادخل الباركود")
                Return

            End If

            If IsNumeric(txtBarcode.Text) Then
                If txtBarcode.Text.Length <> 12 Then
                    MessageBox.Show("يجب ان يكون عدد خانات الباركود 12 خانة فقط")
                    Return

                End If
            Else
                MessageBox.Show("ادخل الباركود")
                Return
            End If
        End If
        If txtBarcode.Text = "-1" Then
            MessageBox.Show("لا يوجد باركود معرف للعميل  .. لا يمكن انشاء باركود تلقائي ")
            MessageBox.Show("لا يمكن تخزين باركود بقيمة -1")
            Return
        End If
        ' The payload is wrapped as {Manifest: ...}, and the service's Msg is shown without
        ' further checks.
        Dim manifest = New With {.ID = pubManifestID, .Packages = CInt(txtPackages.Text), .Pieces = CInt(txtPieces.Text), .Notes = txtNotes.Text}
        Dim serializer = New JavaScriptSerializer()
        Dim json = web.Update_Manifest(UserName, Password, serializer.Serialize(New With {.Manifest = manifest}))
        Dim addmanifestobj As JObject = JObject.Parse(json)

        MessageBox.Show(addmanifestobj("Result")("Msg").ToString(), "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Takes the credentials and client name from frmMain, then sets the feature flags from the
    ''' settings table by row position. Rows 0 to 4 and row 7 are booleans, and row 5 gives
    ''' ExtraBarcode. Reading dt(7) assumes the table holds at least eight rows whenever it has any.
    ''' </summary>
    Private Sub frmManifestEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserName = frmMain.UserName
        Password = frmMain.Password

        txtManifestDate.Text = Today.Date.ToString("dd/MM/yyyy")

        txtClientName.Text = frmMain.ClientName
        dgvPackages.MultiSelect = False
        Dim ta As New DAL2TableAdapters.SettingsTableAdapter
        Dim dt As DAL2.SettingsDataTable = ta.GetData()
        If dt.Rows.Count() > 0 Then
            If dt(0).sValue = True Then
                CustomerWsUse = True
            Else
                CustomerWsUse = False
            End If
            If dt(1).sValue = True Then
                AutoPrintBarcode = True
            Else
                AutoPrintBarcode = False
            End If
            If dt(2).sValue = True Then
                AutoGenerateBarcode = True
            Else
                AutoGenerateBarcode = False
            End If
            ' ShowInvoices shows or hides the second to fourth invoice number and amount fields
            ' together with their labels. Hidden fields still default to "0" when a line is added
            ' or updated.
            If dt(3).sValue = True Then
                ShowInvoices = True
                txtInvoiceAmount2.Visible = True
                txtInvoiceAmount3.Visible = True
                txtInvoiceAmount4.Visible = True
                txtInvoiceNo2.Visible = True
                txtInvoiceNo3.Visible = True
                txtInvoiceNo4.Visible = True
                Label11.Visible = True
                Label12.Visible = True
                Label13.Visible = True
                Label14.Visible = True
                Label15.Visible = True
                Label16.Visible = True
            Else
                ShowInvoices = False
                txtInvoiceAmount2.Visible = False
                txtInvoiceAmount3.Visible = False
                txtInvoiceAmount4.Visible = False
                txtInvoiceNo2.Visible = False
                txtInvoiceNo3.Visible = False
                txtInvoiceNo4.Visible = False
                Label11.Visible = False
                Label12.Visible = False
                Label13.Visible = False
                Label14.Visible = False
                Label15.Visible = False
                Label16.Visible = False
            End If
            If dt(4).sValue = True Then
                btnPrintAll.Visible = True
            Else
                btnPrintAll.Visible = False
            End If
            ' When row 7 is set, grid columns 6 and 7 are bound to CashAmount and ChequeAmount
            ' instead of their designer bindings.
            If dt(7).sValue = True Then
                dgvPackages.Columns(6).DataPropertyName = "CashAmount"
                dgvPackages.Columns(6).HeaderText = "الكاش"
                dgvPackages.Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                dgvPackages.Columns(7).DataPropertyName = "ChequeAmount"
                dgvPackages.Columns(7).HeaderText = "الشيك"
                dgvPackages.Columns(7).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If

            ExtraBarcode = dt(5).nValue

        End If
        ' A failed customer fetch is shown, and jsonCustomersArray keeps whatever value it
        ' already had.
        Try
            ' Only in CustomerWsUse mode, the whole customer list is fetched with the pattern "%"
            ' and its Customers token is kept in jsonCustomersArray.
            If (CustomerWsUse = True) Then
                Dim custjson As String = web.getCustomers(UserName, Password, "%")
                Dim custobj = JObject.Parse(custjson)
                jsonCustomersArray = custobj("Customers")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Handles both the New and Clear buttons. It clears the same fields that a successful add
    ''' clears, fetches a fresh barcode and switches the buttons back to add mode.
    ''' </summary>
    Private Sub btnNewManifestDetails_Click(sender As Object, e As EventArgs) Handles btnNewManifestDetails.Click, btnClear.Click

        lblManifestDetailsID.Text = ""
        txtBarcode.Text = ""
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
        txtPackagesCount.Text = "1"
        cbSubCustomerName.Checked = False
        txtSubCustomerName.Text = ""
        GetNewBarcode()

        btnUpdateManifestDetails.Visible = False
        btnNewManifestDetails.Visible = False
        btnCloseManifest.Visible = True
        btnAddManifestDetails.Visible = True

    End Sub


    ''' <summary>
    ''' Edits an existing line, and needs its ID in lblManifestDetailsID. If that label is empty,
    ''' CInt throws and the outer Catch shows the error. Only the "-1" barcode and the amounts for
    ''' ticked options are checked here, and blank invoice fields default to "0".
    ''' </summary>
    Private Sub btnUpdateManifestDetails_Click(sender As Object, e As EventArgs) Handles btnUpdateManifestDetails.Click
        Try
            If Not CheckForInternetConnection() Then
                MessageBox.Show("تأكد من اتصال الجهاز بشبكة الانترنت ")
            End If
            If txtBarcode.Text = "-1" Then
                MessageBox.Show("لا يوجد باركود معرف للعميل  .. لا يمكن انشاء باركود تلقائي ")
                MessageBox.Show("لا يمكن تخزين باركود بقيمة -1")
                Return
            End If
            If String.IsNullOrEmpty(txtInvoiceNo.Text) Then
                txtInvoiceNo.Text = "0"
            End If

            If String.IsNullOrEmpty(txtInvoiceNo2.Text) Then
                txtInvoiceNo2.Text = "0"
            End If

            If String.IsNullOrEmpty(txtInvoiceNo3.Text) Then
                txtInvoiceNo3.Text = "0"
            End If

            If String.IsNullOrEmpty(txtInvoiceNo4.Text) Then
                txtInvoiceNo4.Text = "0"
            End If


            If String.IsNullOrEmpty(txtInvoiceAmount.Text) Then
                txtInvoiceAmount.Text = "0"
            End If
            If String.IsNullOrEmpty(txtInvoiceAmount2.Text) Then
                txtInvoiceAmount2.Text = "0"
            End If
            If String.IsNullOrEmpty(txtInvoiceAmount3.Text) Then
                txtInvoiceAmount3.Text = "0"
            End If
            If String.IsNullOrEmpty(txtInvoiceAmount4.Text) Then
                txtInvoiceAmount4.Text = "0"
            End If
            If cbCheque.Checked = True Then
                If String.IsNullOrEmpty(txtChequeAmount.Text) Then
                    MessageBox.Show("ادخل قيمة الشيك")
                    Return
                End If
            End If
            If cbCash.Checked = True Then
                If String.IsNullOrEmpty(txtCashAmount.Text) Then
                    MessageBox.Show("ادخل  قيمة الكاش")
                    Return
                End If
            End If

            If cbExtraWeight.Checked = True Then

                If String.IsNullOrEmpty(txtExtraWeight.Text) Then
                    MessageBox.Show("ادخل الوزن الاضافة")
                    Return
                End If
            End If
            ' Builds the same shape as the add path but with ID in place of ManifestID and without
            ' CustomerName. The same client-name rule follows.
            Dim manifestDetail = New With {
                .ID = CInt(lblManifestDetailsID.Text),
                .Barcode = txtBarcode.Text,
                .CustomerID = txtCustomerNo.Text,
                .Pieces = CInt(txtPackagesCount.Text),
                .InvoiceNo = txtInvoiceNo.Text,
                .InvoiceAmount = txtInvoiceAmount.Text,
                .InvoiceNo2 = txtInvoiceNo2.Text,
                .InvoiceNo2Amount = txtInvoiceAmount2.Text,
                .InvoiceNo3 = txtInvoiceNo3.Text,
                .InvoiceNo3Amount = txtInvoiceAmount3.Text,
                .InvoiceNo4 = txtInvoiceNo4.Text,
                .InvoiceNo4Amount = txtInvoiceAmount4.Text,
                .IsCheque = cbCheque.Checked,
                .IsCash = cbCash.Checked,
                .IsCollecting = cbCollecting.Checked,
                .IsRefrigerant = cbrefrigerant.Checked,
                .ChequeDate = dtpChequeDate.Value.ToString("dd/MM/yyyy"),
                .CashAmount = txtCashAmount.Text,
                .CollectingAmount = txtCollectingAmount.Text,
                .ChequeAmount = txtChequeAmount.Text,
                .IsStamp = cbStmp.Checked,
                .IsExtraWeight = cbExtraWeight.Checked,
                .IsFragile = cbFragile.Checked,
                .Notes = txtManifestDetailsNote.Text,
                .ExtraWeight = txtExtraWeight.Text,
                .CustomerWsUse = CustomerWsUse,
                .CustomerNameInClient = "",
                .IsControlled = cbControlled.Checked,
                .IsStand = cbStand.Checked,
                .IsOnline = cbOnline.Checked,
                .IsRefund = cbRefund.Checked,
                .SubCustomerName = "",
                .CustomerIDInClient = ""}
            If CustomerWsUse Then
                manifestDetail.CustomerNameInClient = txtCustomerAliasName.Text
            Else
                manifestDetail.CustomerNameInClient = txtCustomerName.Text
                manifestDetail.CustomerIDInClient = txtCustomerNo.Text
                manifestDetail.CustomerID = 1
            End If

            If cbSubCustomerName.Checked Then
                manifestDetail.SubCustomerName = txtSubCustomerName.Text

            End If

            Dim serializer = New JavaScriptSerializer()
            Dim json As String

            ' If the service call fails, the method returns before the grid or the local list
            ' changes.
            Try
                json = web.Update_ManifestDetails(UserName, Password, serializer.Serialize(New With {.ManifestDetails = manifestDetail}))
            Catch ex As Exception
                MessageBox.Show("حدث خطا في التعديل Update_ManifestDetails")
                MessageBox.Show(ex.Message)
                Return
            End Try

            Dim updatemanifestobj As JObject = JObject.Parse(json)
            MessageBox.Show(updatemanifestobj("Result")("Msg").ToString(), "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Fill_Grid(pubManifestID)


            ' The local entry with the same barcode is replaced by the updated object. If several
            ' entries match, the last one found is the one removed.
            Dim detailToRemove

            For Each obj In OfflineManifestDetailsList

                If obj.Barcode = manifestDetail.Barcode Then detailToRemove = obj

            Next
            OfflineManifestDetailsList.Remove(detailToRemove)
            OfflineManifestDetailsList.Add(manifestDetail)
            ' After an update the line is reprinted by its detail ID, whatever AutoPrintBarcode is
            ' set to. The ID comes from manifestDetail, read on this thread, not from the label.
            Dim objThread As New Thread(Sub()
                                            PrintBarcode(manifestDetail.ID)
                                        End Sub)
            objThread.Start()
            ' The add button stays hidden, so the form remains in edit mode until New or Clear
            ' switches it back.
            btnAddManifestDetails.Visible = False

        Catch ex As Exception
            MessageBox.Show("حدث خطا في عملية التعديل", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Information)
            MessageBox.Show(ex.Message, "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ''' <summary>
    ''' In auto mode the service supplies the next barcode, or "-1" when the customer has none. Any
    ''' failure is shown and leaves the field unchanged. In manual mode the field is enabled and
    ''' cleared for typing.
    ''' </summary>
    Private Sub GetNewBarcode()
        ' Uses frmMain's credentials directly instead of the UserName and Password fields copied
        ' at load.
        Try
            If (AutoGenerateBarcode = True) Then
                Dim result As String = web.GetBarcode(frmMain.UserName, frmMain.Password)
                Dim getBarcodeobj As JObject = JObject.Parse(result)

                txtBarcode.Text = getBarcodeobj("Result")("Barcode").ToString()

                ' A failure while checking for "-1" is swallowed, and the barcode text already
                ' written stays in place.
                Try
                    If (getBarcodeobj("Result")("Barcode").ToString = "-1") Then
                        MessageBox.Show("لا يوجد باركود معرف للعميل  .. لا يمكن انشاء باركود تلقائي ")

                    End If
                Catch ex As Exception

                End Try
            Else
                txtBarcode.Enabled = True
                txtBarcode.Text = ""
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a barcode again through the same path as the form reset, so in manual mode this
    ''' just clears and enables the field.
    ''' </summary>
    Private Sub btnRefreshBarcode_Click(sender As Object, e As EventArgs) Handles btnRefreshBarcode.Click
        GetNewBarcode()
    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click

    End Sub

    ''' <summary>
    ''' Each edit of the customer name refreshes the customer list and checks again whether the
    ''' alias field should show, using the same rule as when a line is added.
    ''' </summary>
    Private Sub txtCustomerName_TextChanged(sender As Object, e As EventArgs) Handles txtCustomerName.TextChanged
        fill_Customers()


        If txtCustomerNo.Text = "1" And CustomerWsUse = True Then
            txtCustomerAliasName.Visible = True
            lblCustomerAliasName.Visible = True
        Else
            txtCustomerAliasName.Visible = False
            lblCustomerAliasName.Visible = False
        End If

    End Sub


End Class
