Imports Newtonsoft.Json.Linq

''' <summary>
''' Finds a customer by a part of the name, from the service's customers when CustomerWsUse is
''' True, else from the local Customers table. The chosen one comes back in CustomerID and
''' CustomerName with DialogResult OK.
''' </summary>
Public Class frmCustomerPopup
    Public CustomerWsUse As Boolean = False
    Public CustomerName As String = ""
    Public CustomerID As String = ""
    Private web As New ws.wsAccessSoapClient

    Private Sub frmCustomerPopup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgvCustomers.AutoGenerateColumns = False
        fill_Customers()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        fill_Customers()
    End Sub

    Private Sub fill_Customers()
        Try
            If CustomerWsUse Then
                dgvCustomers.DataSource = JObject.Parse(web.getCustomers(frmMain.UserName, frmMain.Password, "%" & txtSearch.Text & "%"))("Customers")
            Else
                dgvCustomers.DataSource = New CustomersTableAdapter().GetDataBy_Name("%" & txtSearch.Text & "%")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click, dgvCustomers.CellDoubleClick
        If dgvCustomers.CurrentRow Is Nothing Then
            MessageBox.Show("اختر الزبون")
            Exit Sub
        End If
        CustomerID = dgvCustomers.CurrentRow.Cells("colID").Value.ToString()
        CustomerName = dgvCustomers.CurrentRow.Cells("colName").Value.ToString()
        DialogResult = DialogResult.OK
    End Sub
End Class
