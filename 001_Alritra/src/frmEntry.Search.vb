' Looks up one invoice by number and fills the entry form from it, and handles the grid's delete,
' print and edit buttons. Search always calls EmptyFields first, so nothing from a previous
' invoice survives a failed or cancelled lookup. The grid handlers work on pubDt, the table shared
' with the rest of the form. They find the clicked record by matching its Barcode against grid
' cell 5, then refill or clear the form. They also swap btnAdd and btnUpdate so that only one of
' the two is offered. getBarcode keeps Code128 images on disk as JPEG files named after the
' number.
Imports System.Data.SqlClient
Imports System.IO
Imports Zen.Barcode

Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled from ChequeDate only when the invoice is marked as paid by cheque, both in Search and
    ''' when editing a row.
    ''' </summary>
    Private WithEvents dtpChequeDate As DateTimePicker
    Private WithEvents lsbCustomers As ListBox

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Search()
    End Sub
    ''' <summary>
    ''' Reads the invoice through InvoicesTableAdapter.GetDataBy_InvoiceNo and uses only the first
    ''' returned row, even if several come back.
    ''' </summary>
    Private Sub Search()
        dgvData.AutoGenerateColumns = False
        EmptyFields()

        If String.IsNullOrEmpty(txtInvoiceNoSearch.Text) Then
            MessageBox.Show("ادخل رقم الفاتورة")
            Exit Sub
        End If
        ' Integer.TryParse guards the CInt below against non-numeric text and numbers too large
        ' for an Integer.
        If Not Integer.TryParse(txtInvoiceNoSearch.Text, Nothing) Then
            MessageBox.Show("ادخل رقم الفاتورة بشكل صحيح")
            Exit Sub
        End If

        Dim dtCustomerDetails As DAL2.InvoicesDataTable
        Dim ta As DAL2TableAdapters.InvoicesTableAdapter
        ta = New DAL2TableAdapters.InvoicesTableAdapter()
        dtCustomerDetails = ta.GetDataBy_InvoiceNo(CInt(txtInvoiceNoSearch.Text))

        ' With zero rows the method stops after the message, so the form keeps the defaults
        ' EmptyFields just set.
        If dtCustomerDetails.Rows.Count <= 0 Then
            MessageBox.Show("رقم الفاتورة غير صحيح / فاتورة غير مسجلة")
            Exit Sub
        Else
            ' For an already exported invoice only a Yes answer continues; the empty Yes branch
            ' falls through to the filling code below.
            If dtCustomerDetails(0).IsExported Then
                If MsgBox("تم تصدير هذه الفاتورة مسبقاً هل انت متأكد من اضافة الفاتورة مرة اخرى ؟", vbYesNo, "تنبيه ") = vbYes Then

                Else
                    Exit Sub
                End If
            End If
            txtCustomerName.Text = dtCustomerDetails(0).CustomerName
            txtCustomerNo.Text = dtCustomerDetails(0).CustomerID
            txtInvoiceDate.Text = dtCustomerDetails(0).InvoiceDate.ToString("dd/MM/yyyy")
            txtInvoiceNo.Text = dtCustomerDetails(0).InvoiceNo
            txtInvoiceTotal.Text = dtCustomerDetails(0).InvoiceTotal.ToString()
            cbCash.Checked = dtCustomerDetails(0).Cash
            cbCheque.Checked = dtCustomerDetails(0).Cheque
            cbCollecting.Checked = dtCustomerDetails(0).Collecting
            ' The cash amount is taken from InvoiceTotal, while cheque and collecting use their
            ' own stored values. For example, a cash invoice with a total of 250 shows 250 as the
            ' cash amount.
            If (dtCustomerDetails(0).Cash) Then
                txtCashAmount.Text = dtCustomerDetails(0).InvoiceTotal.ToString()
            End If
            If (dtCustomerDetails(0).Cheque) Then
                txtChequeAmount.Text = dtCustomerDetails(0).ChequeVAl.ToString()
                dtpChequeDate.Value = dtCustomerDetails(0).ChequeDate
            End If
            If (dtCustomerDetails(0).Collecting) Then
                txtCollectingAmount.Text = dtCustomerDetails(0).CollectingVal.ToString()
            End If
            cbOnline.Checked = dtCustomerDetails(0).Online
            cbReceipt.Checked = dtCustomerDetails(0).Receipt
            cbRefrigerant.Checked = dtCustomerDetails(0).Refrigerant
            cbStamp.Checked = dtCustomerDetails(0).Stamp
            cbStand.Checked = dtCustomerDetails(0).Stand
            ' Green marks a successful lookup; EmptyFields sets the colour back to black at the
            ' start of the next search.
            txtInvoiceNoSearch.ForeColor = Color.Green
            txtInvoiceNo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Resets the entry fields to their defaults: pieces becomes "1", and the invoice date becomes
    ''' today in the same dd/MM/yyyy format used when a record is loaded.
    ''' </summary>
    Private Sub EmptyFields()
        txtInvoiceNoSearch.ForeColor = Color.Black
        txtCustomerNo.Text = ""
        txtCustomerName.Text = ""
        txtInvoiceNo.Text = ""
        txtInvoiceTotal.Text = ""
        txtPieces.Text = "1"
        cbCash.Checked = False
        cbCheque.Checked = False
        cbCollecting.Checked = False
        txtNotes.Text = ""
        txtCashAmount.Text = ""
        txtChequeAmount.Text = ""
        txtCollectingAmount.Text = ""

        cbAdwyehMorsdeh.Checked = False
        cbRefund.Checked = False

        cbOnline.Checked = False
        cbReceipt.Checked = False
        cbRefrigerant.Checked = False
        cbStamp.Checked = False
        cbStand.Checked = False

        cbAdwyehMorsdeh.Checked = False

        txtInvoiceDate.Text = Now.Date.ToString("dd/MM/yyyy")
        txtCustomerName2.Text = ""
        cbIgnoreCustomerName.Checked = False
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs)
        Dim ta As New DAL2TableAdapters.InvoicesTableAdapter()

        btnExport.Visible = False
    End Sub
    ''' <summary>
    ''' The image path depends only on the number, so an image drawn once is reused on later calls.
    ''' For example, 12345 maps to C:/Barcodes/barcode_12345.jpg.
    ''' </summary>
    Public Function getBarcode(ByVal barcode As Long) As String
        If File.Exists("C:/Barcodes/barcode_" & barcode & ".jpg") Then
            Return "C:/Barcodes/barcode_" & barcode & ".jpg"
        Else
            If Not Directory.Exists("C:/Barcodes/") Then
                Directory.CreateDirectory("C:/Barcodes/")
            End If
            Dim strPath As String = "C:/Barcodes/barcode_" & barcode & ".jpg"
            ' Draws the number as Code128 with a bar height of 35.
            Dim barcodeImage As Image = BarcodeDrawFactory.GetSymbology(BarcodeSymbology.Code128).Draw(CStr(barcode), 35)
            barcodeImage.Save(strPath, System.Drawing.Imaging.ImageFormat.Jpeg)

            ' The image is released after saving, because callers receive only the file path.
            barcodeImage.Dispose()
            Return strPath
        End If
    End Function
    ''' <summary>
    ''' Chooses the action by column index: 11 deletes, 9 prints and 10 edits. RowIndex &gt; -1
    ''' ignores clicks on the header row.
    ''' </summary>
    Private Sub dgvData_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvData.CellContentClick
        If e.ColumnIndex = 11 And e.RowIndex > -1 Then 'delete
            If MessageBox.Show("هل انت متأكد من حذف فاتورة رقم   " + dgvData.Rows(e.RowIndex).Cells(2).Value.ToString(), "تنبيه", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                Dim ta As New DAL2TableAdapters.InvoicesTableAdapter()
                Dim selectedRow As DAL2.InvoicesRow
                ' Walks pubDt and stops at the first row whose Barcode equals cell 5 of the grid's
                ' current row.
                For Each row As DAL2.InvoicesRow In pubDt.Rows
                    If row.Barcode = dgvData.Rows(dgvData.CurrentRow.Index).Cells(5).Value Then
                        selectedRow = row

                        Exit For
                    End If
                Next
                Try
                    ' Passes 0 and the invoice number to Update_ClientID_InvoiceNo. The row is
                    ' removed from pubDt only if that call does not throw; otherwise the exception
                    ' message is shown and the row stays.
                    ta.Update_ClientID_InvoiceNo(0, selectedRow.InvoiceNo)
                    pubDt.Rows.Remove(selectedRow)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

                ' Reloads the grid, clears the form and returns it to add mode.
                fil_invoices()
                EmptyFields()

                btnAdd.Visible = True
                btnUpdate.Visible = False
            End If
        ElseIf e.ColumnIndex = 9 And e.RowIndex > -1 Then 'print
            ' The ID is read from the column named colID. PrintBarcode runs on its own thread, so
            ' the form stays responsive while printing.
            Dim invoiceID As Integer = Integer.Parse(dgvData.Rows(e.RowIndex).Cells("colID").Value.ToString())
            Dim thread As New Threading.Thread(Sub() PrintBarcode(invoiceID))
            thread.Start()
        ElseIf e.ColumnIndex = 10 And e.RowIndex > -1 Then 'edit
            ' The form is refilled from the row held in pubDt rather than reloaded from the
            ' database.
            Dim selectedRow As DAL2.InvoicesRow
            For Each row As DAL2.InvoicesRow In pubDt.Rows
                If row.Barcode = dgvData.Rows(dgvData.CurrentRow.Index).Cells(5).Value Then
                    selectedRow = row

                    Exit For
                End If
            Next
            txtCustomerNo.Text = selectedRow.CustomerID
            txtNotes.Text = selectedRow.Notes
            txtInvoiceNo.Text = selectedRow.InvoiceNo
            txtInvoiceDate.Text = selectedRow.InvoiceDate.ToString("dd/MM/yyyy")
            txtInvoiceTotal.Text = selectedRow.InvoiceTotal
            txtPieces.Text = selectedRow.Pieces
            txtCustomerName.Text = selectedRow.CustomerName
            cbIgnoreCustomerName.Checked = False
            ' Each payment type sets its checkbox and, when set, its amount. An amount box whose
            ' type is unset keeps its current text.
            If (selectedRow.Cash) Then
                cbCash.Checked = True
                txtCashAmount.Text = selectedRow.CashVal
            Else
                cbCash.Checked = False
            End If
            If (selectedRow.Cheque) Then
                cbCheque.Checked = True
                txtChequeAmount.Text = selectedRow.ChequeVAl
                dtpChequeDate.Value = selectedRow.ChequeDate
            Else
                cbCheque.Checked = False
            End If
            If (selectedRow.Collecting) Then
                cbCollecting.Checked = True
                txtCollectingAmount.Text = selectedRow.CollectingVal
            Else
                cbCollecting.Checked = False
            End If

            cbReceipt.Checked = selectedRow.Receipt
            cbRefrigerant.Checked = selectedRow.Refrigerant
            cbOnline.Checked = selectedRow.Online
            cbStamp.Checked = selectedRow.Stamp
            cbStand.Checked = selectedRow.Stand
            ' hfBarcode always holds the row's barcode. The visible txtBarcode is filled only when
            ' AutoGenerateBarcode is False.
            hfBarcode.Text = selectedRow.Barcode
            If AutoGenerateBarcode = False Then txtBarcode.Text = selectedRow.Barcode

            ' A non-blank SubCustomer is shown in the second name box and ticks
            ' cbIgnoreCustomerName, which otherwise stays cleared.
            If selectedRow.SubCustomer.Trim.Length > 0 Then
                txtCustomerName2.Text = selectedRow.SubCustomer
                cbIgnoreCustomerName.Checked = True
            End If

            ' Switches the form to update mode for the loaded row.
            btnUpdate.Visible = True
            btnAdd.Visible = False
        End If
    End Sub

End Class
