' A Windows Forms screen that lists customers in a grid, adds them one at a time from text boxes
' or in bulk from the first worksheet of an Excel workbook, and deletes them through a grid button
' column. All reads and writes go through the one LocalDatabase instance the form holds. Each
' successful add, delete, import, clear or search ends in fillCustomers, which rebinds the grid
' according to whichever filter box is filled. Enter-key handlers move focus from number to name
' to address to the add button and back, or rerun the search.
Imports ClosedXML.Excel
Public Class frmCustomers
    ''' <summary>
    ''' The single database helper shared by every handler on the form.
    ''' </summary>
    Dim db As New LocalDatabase

    Private Sub frmCustomers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgvCustomers.MultiSelect = False
        ' Columns come from the designer; with auto-generation off only those mapped columns
        ' appear, including colID used by the delete handler.
        dgvCustomers.AutoGenerateColumns = False
        fillCustomers()
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Try
            ' The number must be non-blank, numeric and not negative; CInt throws on text beyond
            ' Integer range, which the Catch below reports.
            If String.IsNullOrWhiteSpace(txtCustomerNo.Text) OrElse Not IsNumeric(txtCustomerNo.Text) OrElse CInt(txtCustomerNo.Text) < 0 Then
                MessageBox.Show("ادخل رقم الزبون")
                Exit Sub
            ElseIf String.IsNullOrWhiteSpace(txtName.Text) Then
                MessageBox.Show("ادخل اسم الزبون")
                Exit Sub
            Else
                Dim NewID As String = txtCustomerNo.Text.Trim
                Dim Name As String = txtName.Text.Trim
                Dim Address As String = txtAddress.Text.Trim
                Dim dt As DataTable

                ' An existing number is not inserted again; the owner's name is shown instead, or
                ' a blank name if the lookup returns no rows.
                If db.CustomerExists(NewID) = True Then
                    dt = db.GetCustomerByID(NewID)
                    Dim customerName As String = If(dt.Rows.Count > 0, dt.Rows(0)("cName").ToString(), "")
                    MessageBox.Show("هذا الرقم مخصص ل" & customerName)
                    Exit Sub
                Else
                    db.InsertCustomer(NewID, Name, Address)
                End If

                ' The boxes are cleared only after an insert, so a rejected entry keeps what the
                ' user typed.
                txtName.Text = ""
                txtCustomerNo.Text = ""
                txtAddress.Text = ""
                MessageBox.Show("تم الاضافة بنجاح")
                fillCustomers()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The number filter wins over the name filter: number "7" gives (7, ""), a name "abc" alone
    ''' gives (-1, "%abc%"), and neither gives (-1, "%"). Non-numeric number text falls through to
    ''' the name check, and -1 is passed whenever no number applies.
    ''' </summary>
    Private Sub fillCustomers()
        Dim customerNo As Integer = -1
        Dim customerName As String = ""

        If Not String.IsNullOrWhiteSpace(txtCustomerNoFilter.Text) AndAlso IsNumeric(txtCustomerNoFilter.Text) Then
            customerNo = CInt(txtCustomerNoFilter.Text)
            dgvCustomers.DataSource = db.GetCustomersFiltered(customerNo, "")
        ElseIf Not String.IsNullOrWhiteSpace(txtCustomerNameFilter.Text) Then
            customerName = "%" & txtCustomerNameFilter.Text.Trim & "%"
            dgvCustomers.DataSource = db.GetCustomersFiltered(-1, customerName)
        Else
            dgvCustomers.DataSource = db.GetCustomersFiltered(-1, "%")
        End If
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        txtCustomerNameFilter.Text = ""
        txtCustomerNoFilter.Text = ""
        fillCustomers()
    End Sub

    Private Sub txtCustomerNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCustomerNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtName.Focus()
        End If
    End Sub

    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtAddress.Focus()
        End If
    End Sub

    Private Sub btnAdd_KeyDown(sender As Object, e As KeyEventArgs) Handles btnAdd.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCustomerNo.Focus()
        End If
    End Sub

    Private Sub dgvCustomers_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCustomers.CellContentClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        ' Header clicks (row -1) were excluded above; only column index 3 acts as the delete
        ' button.
        If e.ColumnIndex = 3 Then
            If MessageBox.Show("هل انت متأكد من الحذف  ", "تنبيه", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                ' The key comes from the colID cell of the clicked row, and the grid is refreshed
                ' after deletion.
                Dim CustomerID As String = dgvCustomers.Rows(e.RowIndex).Cells("colID").Value.ToString()
                db.DeleteCustomer(CustomerID)
                MessageBox.Show("تم الحذف بنجاح", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Information)
                fillCustomers()
            End If
        End If
    End Sub

    Private Sub btnImportFromExcel_Click(sender As Object, e As EventArgs) Handles btnImportFromExcel.Click
        Dim dlg As New OpenFileDialog()
        dlg.Filter = "Excel Files|*.xlsx;*.xls"

        If dlg.ShowDialog() = DialogResult.OK Then
            txtPath.Text = dlg.FileName

            Try
                Using wb As New XLWorkbook(dlg.FileName)
                    Dim ws = wb.Worksheet(1)
                    ' The first used row is treated as a header and skipped.
                    Dim isFirstRow As Boolean = True

                    For Each row In ws.RowsUsed
                        If isFirstRow Then
                            isFirstRow = False
                            Continue For
                        End If

                        If row.IsEmpty Then Continue For

                        ' Columns 1 to 3 are number, name and address; rows with a blank number
                        ' are skipped, and numbers already stored are left as they are, so
                        ' importing the same file twice adds nothing.
                        Dim customerNo As String = row.Cell(1).GetString().Trim()
                        Dim customerName As String = row.Cell(2).GetString().Trim()
                        Dim customerAddress As String = row.Cell(3).GetString().Trim()
                        If String.IsNullOrWhiteSpace(customerNo) Then Continue For

                        If Not db.CustomerExists(customerNo) Then
                            db.InsertCustomer(customerNo, customerName, customerAddress)
                        End If
                    Next
                End Using

                ' An exception inside the loop stops the import; rows inserted before it are not
                ' undone here.
                fillCustomers()
                txtPath.Text = ""
                MessageBox.Show("تم تحميل الملف بنجاح")

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub txtAddress_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAddress.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on the address moves to the add button, and Enter there returns to the number
            ' box.
            btnAdd.Focus()
        End If
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        fillCustomers()
    End Sub

    ''' <summary>
    ''' Enter in either filter box or on the search button runs the same search as clicking it.
    ''' </summary>
    Private Sub txtCustomerNoFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCustomerNoFilter.KeyDown
        If e.KeyCode = Keys.Enter Then
            fillCustomers()
        End If
    End Sub

    Private Sub txtCustomerNameFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCustomerNameFilter.KeyDown
        If e.KeyCode = Keys.Enter Then
            fillCustomers()
        End If
    End Sub

    Private Sub btnSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            fillCustomers()
        End If
    End Sub
End Class
