' Looks up customers for the manifest entry form, either through a web service that returns JSON
' or through a typed table adapter, chosen by CustomerWsUse. fill_Customers turns the name box
' into a wildcard pattern and binds the matches to a list box that is shown only when something
' matched. CheckCustomerNo turns a typed customer number into its name when the number box loses
' focus. Errors are swallowed or reported as an invalid number rather than raised.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Imports ClosedXML.Excel


Partial Public Class frmManifestEntry
    Inherits System.Windows.Forms.Form


    Private Sub fill_Customers()
        Try
            If CustomerWsUse Then

                ' Percent signs on both sides ask for names containing the text anywhere, so
                ' typing ali sends %ali% and an empty box sends %%.
                Dim jsonString As String = web.getCustomers(UserName, Password, "%" & txtCustomerName.Text & "%")
                Dim jsonObject As JObject
                jsonObject = JObject.Parse(jsonString)

                Dim jsonCustomersArray As JArray

                Try
                    ' A reply without a Customers key gives Nothing here, so Count throws and the
                    ' empty Catch leaves the list box's visibility as it was.
                    jsonCustomersArray = jsonObject("Customers")
                    ' The display and value members are set before DataSource so the first bind
                    ' already shows cName and carries ID.
                    lsbCustomers.DisplayMember = "cName"
                    lsbCustomers.ValueMember = "ID"
                    lsbCustomers.DataSource = jsonCustomersArray
                    If jsonCustomersArray.Count > 0 Then
                        lsbCustomers.Visible = True
                    Else
                        lsbCustomers.Visible = False
                    End If
                Catch ex As Exception

                End Try

            Else
                Try
                    Dim taCustomers As New DAL2TableAdapters.CustomersTableAdapter
                    Dim dtCustomers As DAL2.CustomersDataTable
                    ' Same wildcard pattern as the web service path, run as a database query
                    ' through the typed adapter.
                    dtCustomers = taCustomers.GetDataBy_Name("%" & txtCustomerName.Text & "%")
                    lsbCustomers.DisplayMember = "cName"
                    lsbCustomers.ValueMember = "ID"
                    lsbCustomers.DataSource = dtCustomers
                    If dtCustomers.Rows.Count > 0 Then
                        lsbCustomers.Visible = True
                    Else
                        lsbCustomers.Visible = False
                    End If
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cbExtraWeight_CheckedChanged(sender As Object, e As EventArgs) Handles cbExtraWeight.CheckedChanged
        ' The extra weight box can be edited only while the check box is ticked.
        If cbExtraWeight.Checked Then
            txtExtraWeight.Enabled = True
        Else
            txtExtraWeight.Enabled = False
        End If
    End Sub

    Private Sub CheckCustomerNo()
        If CustomerWsUse Then
            Try
                Dim notFound As Boolean

                notFound = True
                For Each jsonObjectCustomer As JObject In jsonCustomersArray
                    ' The loop does not stop at a match, so if an ID appears twice the last name
                    ' wins. Non-numeric input makes CInt throw, and the Catch then clears the
                    ' fields as for an unknown number.
                    If CInt(jsonObjectCustomer("ID")) = CInt(txtCustomerNo.Text) Then
                        txtCustomerName.Text = CStr(jsonObjectCustomer("cName"))
                        lsbCustomers.Visible = False
                        notFound = False
                    End If
                Next

                ' Only this web service path shows a message on a miss; the table adapter path
                ' below clears the fields silently.
                If notFound Then
                    txtCustomerName.Text = String.Empty
                    txtCustomerNo.Text = String.Empty
                    txtCustomerNo.Focus()
                    MessageBox.Show("رقم الزبون غير صحيح")
                End If


            Catch ex As Exception
                txtCustomerName.Text = String.Empty
                txtCustomerNo.Text = String.Empty
                MessageBox.Show("رقم الزبون غير صحيح")
            End Try
        Else
            Dim taCustomers As New DAL2TableAdapters.CustomersTableAdapter
            Dim dtCustomers As DAL2.CustomersDataTable
            ' An empty number never reaches this query because txtCustomerNo_Leave returns first.
            dtCustomers = taCustomers.GetDataBy_ID(txtCustomerNo.Text)
            If dtCustomers.Rows.Count > 0 Then
                txtCustomerName.Text = dtCustomers.Item(0).cName
                lsbCustomers.Visible = False
            Else
                txtCustomerName.Text = String.Empty
                txtCustomerNo.Text = String.Empty
                txtCustomerNo.Focus()
            End If
        End If
    End Sub

    Private Sub txtCustomerNo_Leave(sender As Object, e As EventArgs) Handles txtCustomerNo.Leave
        If String.IsNullOrEmpty(txtCustomerNo.Text) Then Exit Sub
        CheckCustomerNo()
    End Sub

    Public Function RandomNumber(n As Integer) As Integer
        ' Each call seeds its own generator from a new Guid, so calls within the same
        ' millisecond still differ.
        Dim Generator As System.Random = New System.Random(Guid.NewGuid().GetHashCode())
        ' The upper bound is exclusive, so n = 6 gives 1 to 5, and n = 1 always gives 1.
        Return Generator.Next(1, n)
    End Function


End Class
