' Sends the entry form's pending invoices to a remote service as one manifest, then updates local
' records and the form to match the result. Each row of pubDt becomes an anonymous package object.
' The whole list is serialized to JSON and passed to web.Add_Manifest_Fully with the user's
' credentials. If the reply reports success, the barcode and invoice tables are updated, the
' manifest is printed and the form is cleared. Also here: a Word-automation print routine and
' checkbox handlers that enable, prefill or clear the payment fields.
Imports System.ServiceModel
Imports Newtonsoft.Json.Linq
Imports Zen.Barcode

Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    Private Sub PrintWordDocument(ByVal Path As String)
        ' Ends every running WINWORD process before automation starts, and ignores any failure
        ' while doing so, so CreateObject below starts a new Word instance.
        Dim p() As Process = Process.GetProcessesByName("WINWORD")
        Try
            If p.Length > 0 Then
                Dim mProcess As Process
                For Each mProcess In p
                    If Not mProcess Is Nothing Then
                        mProcess.Kill()
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Dim Word, retval As Object
        Try
            Word = CreateObject("Word.Application")
            Word.Visible = False

            ' The current printer is saved here and put back after PrintOut, before the document
            ' closes and Word quits.
            Dim oldName As Object = Word.ActivePrinter

            Word.ActivePrinter = ""
            retval = Word.Documents.Open(Path)

            retval.ActiveWindow.Visible = False
            retval.PrintOut()

            Word.ActivePrinter = oldName
            retval.Close()
            Word.Quit()

        Catch ex As Exception
            ' Any failure while opening or printing quits the hidden Word and shows this single
            ' message.
            If Word IsNot Nothing Then Word.Quit()
            MessageBox.Show("خطا في استخدام الطابعة")
        End Try
    End Sub
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' An empty list stops the export before the confirmation prompt.
        If pubDt.Rows.Count = 0 Then
            MessageBox.Show("لا يمكن التصدير القائمة فارغة")
            Return
        End If
        Dim ans As MsgBoxResult = MsgBox("هل انت متأكد من اغلاق و تصدير المانفيست ؟", MsgBoxStyle.YesNo, "تنبيه")
        If ans = MsgBoxResult.Yes Then


            Dim ls As New List(Of Object)
            Dim LastBarcode As String = ""
            For Each inv As DAL2.InvoicesRow In pubDt.Rows
                ' VB anonymous-type properties without Key are writable, which lets the null
                ' checks below overwrite the defaults. CustomerID is always 1, while the row's own
                ' ID goes to CustomerIDInClient. The 0.0 literals make the amounts Double.
                Dim pkg = New With {.InvoiceDate = inv.InvoiceDate, .Barcode = inv.Barcode, .CustomerName = inv.CustomerName, .CustomerNameInClient = inv.CustomerName, .CustomerIDInClient = inv.CustomerID, .CustomerID = 1, .Pieces = inv.Pieces, .InvoiceNo = inv.InvoiceNo, .InvoiceAmount = inv.InvoiceTotal, .IsCheque = inv.Cheque, .IsCash = inv.Cash, .IsCollecting = inv.Collecting, .IsRefrigerant = inv.Refrigerant, .ChequeDate = "", .CashAmount = 0.0, .ChequeAmount = 0.0, .CollectingAmount = 0.0, .IsReceipt = inv.Receipt, .IsStand = inv.Stand, .IsOnline = inv.Online, .IsControlled = inv.IsControled, .IsStamp = inv.Stamp, .InvoiceNo2 = inv.InvoiceNo2, .InvoiceNo2Amount = inv.InvoiceTotal2, .InvoiceNo3 = inv.InvoiceNo3, .InvoiceNo3Amount = inv.InvoiceTotal3, .InvoiceNo4 = inv.InvoiceNo4, .InvoiceNo4Amount = inv.InvoiceTotal4, .IsExtraWeight = inv.IsExtraWeight, .ExtraWeight = 0.0, .IsFragile = inv.IsFragile, .Notes = inv.Notes, .IsRefund = inv.IsRefund, .SubCustomerName = ""}
                If Not inv.IsExtraWeightNull Then
                    pkg.ExtraWeight = inv.ExtraWeight
                End If
                If Not inv.IsCollectingNull Then
                    pkg.CollectingAmount = inv.CollectingVal
                End If
                ' A null cheque date stays an empty string; otherwise it is sent as
                ' day/month/four-digit-year text.
                If Not inv.IsChequeDateNull Then
                    pkg.ChequeDate = inv.ChequeDate.ToString("dd/MM/yyyy")
                End If
                If Not inv.IsChequeVAlNull Then
                    pkg.ChequeAmount = inv.ChequeVAl
                End If
                If Not inv.IsCashNull Then
                    pkg.CashAmount = inv.CashVal
                End If
                If Not inv.IsSubCustomerNull Then
                    pkg.SubCustomerName = inv.SubCustomer.Trim
                End If
                ' Overwritten on every row, so after the loop it holds the barcode of the final
                ' row.
                LastBarcode = inv.Barcode
                ls.Add(pkg)
                ' This check runs after the package is added, but returning here sends nothing.
                ' For example, a 9-character barcode in any row cancels the whole export.
                If inv.Barcode.Length < 10 Then
                    MessageBox.Show("لا يمكن تصدير المانفيست يوجد باركود غير صحيح ")
                    Return
                End If
            Next
            Dim Js As New System.Web.Script.Serialization.JavaScriptSerializer()
            ' The payload has the shape {"Packages":[...]}. UserName is later passed through CInt,
            ' so it must be numeric.
            Dim json As String = web.Add_Manifest_Fully(UserName, Password, Js.Serialize(New With {.Packages = ls}))

            Dim jsonObj As JObject = JObject.Parse(json)
            ' Expects the reply at Result.IsDone. Boolean.Parse throws unless that value reads
            ' True or False.
            Dim IsOk As Boolean = Boolean.Parse(jsonObj.Item("Result")("IsDone").ToString())

            If IsOk Then
                ' On success the steps run in this order: barcode record, then each invoice
                ' flagged as exported, then client IDs reset to 0.
                Dim ta As New DAL2TableAdapters.BarcodesTableAdapter
                ta.UpdateBy_UserID(LastBarcode, CInt(UserName))

                Dim ta2 As New DAL2TableAdapters.InvoicesTableAdapter
                For Each r As DAL2.InvoicesRow In pubDt.Rows
                    ta2.Update_IsExported_By_InvoiceNo(True, r.InvoiceNo)
                Next
                ta2.UpdateALL_ClientID_By_ClientID(0, CInt(UserName))

                ' The manifest number from the reply is shown before the print handler is called
                ' with the same arguments.
                Me.lblManifestNo.Text = jsonObj.Item("Result")("ManifestNo").ToString
                btnPrintManifest_Click(sender, e)

                txtInvoiceNoSearch.Text = ""
                dgvData.DataSource = Nothing
                EmptyFields()
                ' Replaces the shared table with an empty one so the next export starts without
                ' the rows just sent.
                pubDt = New DAL2.InvoicesDataTable
                ta2.UpdateOrderNo(-1)
            End If
            ' The service's Msg is shown whether IsDone was true or false.
            MessageBox.Show(jsonObj.Item("Result")("Msg").ToString, "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    Private Sub txtInvoiceNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInvoiceNoSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the search; any other key resets the text colour to black.
            Search()
        Else
            txtInvoiceNoSearch.ForeColor = Color.Black
        End If
    End Sub

    Private Sub cbCash_CheckedChanged(sender As Object, e As EventArgs) Handles cbCash.CheckedChanged
        If cbCash.Checked Then
            txtCashAmount.Enabled = True
            ' Checking cash prefills its amount with the invoice total; unchecking clears and
            ' disables it.
            txtCashAmount.Text = txtInvoiceTotal.Text
        Else
            txtCashAmount.Enabled = False
            txtCashAmount.Text = ""
        End If
    End Sub

    Private Sub cbCheque_CheckedChanged(sender As Object, e As EventArgs) Handles cbCheque.CheckedChanged
        If cbCheque.Checked Then
            txtChequeAmount.Enabled = True
            dtpChequeDate.Enabled = True
            txtDaysCount.Enabled = True
            ' Cheque also enables the date picker and day count, and prefills the invoice total.
            txtChequeAmount.Text = txtInvoiceTotal.Text
        Else
            txtChequeAmount.Enabled = False
            dtpChequeDate.Enabled = False
            txtChequeAmount.Text = ""
            txtDaysCount.Enabled = False
        End If
    End Sub

    Private Sub cbCollecting_CheckedChanged(sender As Object, e As EventArgs) Handles cbCollecting.CheckedChanged
        If cbCollecting.Checked Then
            txtCollectingAmount.Enabled = True
        Else
            txtCollectingAmount.Enabled = False
            ' Unlike cash and cheque, the collecting amount is never prefilled; it is only enabled
            ' or cleared.
            txtCollectingAmount.Text = ""
        End If
    End Sub

End Class
