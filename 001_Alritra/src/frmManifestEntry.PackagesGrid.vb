' Handles the customer-search button and the action columns of the packages grid on the manifest
' entry form. Clicking column 8 of a row clears the detail editor, fetches that manifest detail as
' JSON from the web service and loads its fields and note flags into the editor. Column 9 deletes
' the row through the service after confirmation and reloads the grid, and column 10 opens the
' package details form on a separate thread. Every service call passes the form's UserName and
' Password, and the grid rows must carry IsReceived and colID cells.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class frmManifestEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the customer popup modally and copies the chosen name and ID into the customer boxes
    ''' only when it returns OK; any exception is shown as a message instead of propagating.
    ''' </summary>
    Private Sub btnSearchForClient_Click(sender As Object, e As EventArgs) Handles btnSearchForClient.Click
        Try
            Dim frm As New frmCustomerPopup
            ' Passes the form's CustomerWsUse flag to the popup before it is shown.
            frm.CustomerWsUse = CustomerWsUse
            If frm.ShowDialog() = DialogResult.OK Then
                txtCustomerName.Text = frm.CustomerName
                txtCustomerNo.Text = frm.CustomerID
                txtCustomerNo.Focus()
                ' The alias name box, its label and the sub-customer combo appear only when the
                ' picked customer ID is exactly "1" and CustomerWsUse is on; any other ID hides
                ' all three.
                If txtCustomerNo.Text = "1" And CustomerWsUse = True Then
                    txtCustomerAliasName.Visible = True
                    lblCustomerAliasName.Visible = True
                    cbSubCustomerName.Visible = True
                Else
                    txtCustomerAliasName.Visible = False
                    lblCustomerAliasName.Visible = False
                    cbSubCustomerName.Visible = False

                End If
                ' Hides the customer suggestion list so it does not stay over the form after a
                ' popup selection.
                lsbCustomers.Visible = False


            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Dispatches on the clicked column index, so reordering the grid's columns changes which
    ''' action a click triggers.
    ''' </summary>
    Private Sub dgvPackages_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPackages.CellContentClick
        ' Header clicks give a negative row index and have no row to read.
        If (e.RowIndex < 0) Then
            Return
        End If

        ' Edit: every editor field and flag is reset first, so values from a previously loaded row
        ' never carry into this one, even when the handler exits early below.
        If (e.ColumnIndex = 8) Then
            lblManifestDetailsID.Text = ""
            txtBarcode.Text = ""
            txtPackagesCount.Text = ""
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

            ' A received row is refused after the reset; the IsReceived cell value must parse as
            ' True or False or Boolean.Parse throws.
            If Boolean.Parse(dgvPackages.Rows.Item(e.RowIndex).Cells("IsReceived").Value) Then
                MessageBox.Show("لا يمكنك تعديل معلومات فاتورة تم إستلامها")
                Exit Sub
            End If
            Dim ID As Integer = Integer.Parse(dgvPackages.Rows.Item(e.RowIndex).Cells("colID").Value.ToString())
            ' The service returns JSON text whose ManifestDetail object holds the row's fields.
            Dim ManifestDetailJson As String = web.GetManifestDetails_By_ID(UserName, Password, CStr(ID))
            Dim objM As JObject = JObject.Parse(ManifestDetailJson)
            ' The status label is read here; a status of 2 stops the load and leaves the editor
            ' cleared. The label must hold an integer for CInt to succeed.
            If CInt(lblManifestStatusID.Text) = 2 Then
                MessageBox.Show("لا يمكنك تعديل فاتورة جديد لان المنافيست مغلقة")
                Exit Sub
            End If
            objM = objM.Item("ManifestDetail")

            lblManifestDetailsID.Text = ID.ToString()
            txtBarcode.Text = CStr(objM.Item("Barcode"))
            txtPackagesCount.Text = CStr(objM.Item("Pieces"))
            txtCustomerNo.Text = CStr(objM.Item("CustomerID"))
            txtInvoiceNo.Text = CStr(objM.Item("InvoiceNo"))
            txtInvoiceNo2.Text = CStr(objM.Item("InvoiceNo2"))
            txtInvoiceNo3.Text = CStr(objM.Item("InvoiceNo3"))
            txtInvoiceNo4.Text = CStr(objM.Item("InvoiceNo4"))
            txtInvoiceAmount.Text = CStr(objM.Item("InvoiceAmount"))
            txtInvoiceAmount2.Text = CStr(objM.Item("InvoiceAmount2"))
            txtInvoiceAmount3.Text = CStr(objM.Item("InvoiceAmount3"))
            txtInvoiceAmount4.Text = CStr(objM.Item("InvoiceAmount4"))
            txtManifestDetailsNote.Text = CStr(objM.Item("Notes"))
            txtCustomerName.Text = CStr(objM.Item("CustomerName"))
            lsbCustomers.Visible = False

            ' When the detail names a customer as known in the client, that name and ID replace
            ' the ones set above and CheckCustomerNo runs on the new number; CustomerNameInClient
            ' must be present, since ToString is called on it.
            If objM.Item("CustomerNameInClient").ToString.Length > 0 Then
                txtCustomerName.Text = CStr(objM.Item("CustomerNameInClient"))
                txtCustomerNo.Text = CStr(objM.Item("CustomerIDInClient"))
                CheckCustomerNo()
            End If

            ' With CustomerWsUse on, the alias box also gets the client-side name, which may be
            ' empty.
            If CustomerWsUse Then
                txtCustomerAliasName.Text = CStr(objM.Item("CustomerNameInClient"))
            End If


            ' ManifestNotes is an array of note objects; each note's ManifestDetailsNotesID picks
            ' which checkbox to tick and, for some IDs, which amount box receives nValue.
            Dim notes As JArray = CType(objM.Item("ManifestNotes"), JArray)

            For Each item As JObject In notes

                ' For example, a note with ID 5 and nValue 12.5 ticks cbCash, enables
                ' txtCashAmount and shows 12.5 in it; IDs matching no branch are ignored.
                If Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 5 Then
                    txtCashAmount.Enabled = True
                    cbCash.Checked = True
                    txtCashAmount.Text = CStr(item.Item("nValue"))
                ElseIf Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 2 Then
                    cbCheque.Checked = True
                    dtpChequeDate.Enabled = True
                    Try
                        ' The cheque date comes from the detail itself, not from the note; a
                        ' missing or unparseable date is ignored and the picker keeps its current
                        ' value.
                        dtpChequeDate.Value = Date.Parse(CStr(objM.Item("ChequeDate")))
                    Catch ex As Exception

                    End Try

                    txtChequeAmount.Enabled = True
                    txtChequeAmount.Text = CStr(item.Item("nValue"))
                ElseIf Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 8 Then
                    cbCollecting.Checked = True
                    txtCollectingAmount.Enabled = True
                    txtCollectingAmount.Text = CStr(item.Item("nValue"))
                ElseIf Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 1 Then
                    cbrefrigerant.Checked = True
                ElseIf Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 13 Then
                    cbStand.Checked = True
                ElseIf Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 11 Then
                    cbOnline.Checked = True
                ElseIf Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 14 Then
                    cbControlled.Checked = True
                ElseIf Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 10 Then
                    cbRefund.Checked = True
                ElseIf Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 6 Then
                    cbFragile.Checked = True
                ElseIf Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 3 Then
                    cbStmp.Checked = True
                ElseIf Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 1 Then
                    cbrefrigerant.Checked = True
                ElseIf Integer.Parse(CStr(item.Item("ManifestDetailsNotesID"))) = 4 Then
                    ' Extra weight sets its text but leaves txtExtraWeight disabled, as it was
                    ' reset above.
                    cbExtraWeight.Checked = True
                    txtExtraWeight.Text = CStr(item.Item("nValue"))
                End If

            Next

            ' Switches the buttons into edit mode: update, new and close are shown and add is
            ' hidden.
            btnUpdateManifestDetails.Visible = True
            btnNewManifestDetails.Visible = True
            btnCloseManifest.Visible = True
            btnAddManifestDetails.Visible = False
        ElseIf (e.ColumnIndex = 9) Then
            ' Delete: nothing happens unless the user answers Yes.
            If MessageBox.Show("هل انت متأكد من الحذف  ", "تنبيه", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                Dim ID As Integer = Integer.Parse(dgvPackages.Rows.Item(e.RowIndex).Cells("colID").Value.ToString())
                Dim ManifestDetailJson As String = web.Delete_ManifestDetails(UserName, Password, ID)
                ' The grid is reloaded for pubManifestID before the response is parsed, so it
                ' refreshes even when the reply cannot be read; the reply's Result.Msg is then
                ' shown to the user.
                Fill_Grid(pubManifestID)
                Dim objM As JObject = JObject.Parse(ManifestDetailJson)
                MessageBox.Show(objM.Item("Result").Item("Msg").ToString(), "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If


        ElseIf (e.ColumnIndex = 10) Then

            ' Details: ID is captured by the lambda below, so the new thread works with this row's
            ' ID.
            Dim ID As Integer = Integer.Parse(dgvPackages.Rows.Item(e.RowIndex).Cells("colID").Value.ToString())
            Dim showPackageDetail = Sub()
                                        Dim frm As New frmPackagesDetails
                                        frm.ManifestDetailsID = ID
                                        frm.PackageDetail()
                                    End Sub
            ' Starting a separate thread lets the click handler return without waiting for
            ' PackageDetail to finish.
            Dim newThread As System.Threading.Thread
            newThread =
                  New System.Threading.Thread(showPackageDetail)
            newThread.Start()
        End If
    End Sub
End Class
