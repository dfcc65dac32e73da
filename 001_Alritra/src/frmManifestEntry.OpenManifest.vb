' Lets the user open an existing manifest chosen in a popup, or start a new one from a number the
' server issues, and fills the header fields and packages grid from the returned JSON. It also
' switches payment-entry fields on and off as their checkboxes change. Opening runs a connectivity
' check, the popup, Fill_Grid and then GetNewBarcode in that order. Both paths flip the same set
' of buttons and group boxes from the create state to the editing state. Server calls go through
' the shared web object with the current credentials.
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Tp.BarcodeClass
Imports Zen.Barcode
Imports Collections = System.Collections
Imports ComponentModel = System.ComponentModel
Imports System.Media

Partial Public Class frmManifestEntry
    Inherits System.Windows.Forms.Form

    Private WithEvents lsbCustomers As ListBox
    Private WithEvents dtpChequeDate As DateTimePicker
    Private WithEvents lsbCustomerFilter As ListBox

    ''' <summary>
    ''' Returns True only when the ping gets a reply; any exception from the ping, such as an
    ''' unreachable network or an unresolved host, is turned into False.
    ''' </summary>
    Public Shared Function CheckForInternetConnection() As Boolean
        Try
            Return My.Computer.Network.Ping("www.courier-service.example")
        Catch
            Return False
        End Try
    End Function

    Private Sub btnSearchManifest_Click(sender As Object, e As EventArgs) Handles btnSearchManifest.Click
        ' The result only produces a warning, and the popup still opens whether or not the check
        ' succeeded.
        If Not CheckForInternetConnection() = True Then

            MessageBox.Show("تأكد من اتصال الجهاز بشبكة الانترنت ")
        End If

        Try
            Dim ObjManifestPopup As New frmManifestPopup
            ' This -1 is overwritten before any use, because the ID is read only when the dialog
            ' returns OK.
            Dim SelectedManifestID As Integer = -1
            ' Exceptions from the popup, Fill_Grid or GetNewBarcode all end in the Catch, which
            ' shows their message.
            If ObjManifestPopup.ShowDialog() = DialogResult.OK Then
                SelectedManifestID = ObjManifestPopup.ManifestID
                lblManifestID.Text = SelectedManifestID.ToString
                btnCreateNewManifest.Visible = False
                btnUpdateManifest.Visible = True
                btnNewManifest.Visible = True
                gbPackagesList.Visible = True
                gbManifestDetailsEditor.Visible = True
                txtCustomerNo.Focus()
                ' Fill_Grid's False result is ignored here, so GetNewBarcode still runs after a
                ' failed request.
                Fill_Grid(SelectedManifestID)
                GetNewBarcode()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Sets pubManifestID before the request, so it changes even if loading then fails. Returns
    ''' False when the request fails, after showing why; other failures throw.
    ''' </summary>
    Public Function Fill_Grid(ManifestID As Integer) As Boolean
        dgvPackages.AutoGenerateColumns = False
        pubManifestID = ManifestID
        Dim manifestinfojson = ""
        Try

            ' The request uses this form's UserName and Password, while the create handler below
            ' reads the credentials from frmMain.
            manifestinfojson = web.GetManifest_By_ID(UserName, Password, CStr(ManifestID))

        Catch ex As Exception
            MessageBox.Show("حدث خطا في  Fill_Grid")

            MessageBox.Show(ex.Message)
            Return False
        End Try

        ' A parse error here is not caught inside Fill_Grid, so it reaches the caller's Catch.
        Dim jsonobjManifest As JObject = JObject.Parse(manifestinfojson)
        Dim DetailsArray As JArray = jsonobjManifest("ManifestDetailsList")


        txtManifestDate.Text = jsonobjManifest("mDate")
        txtManifestNo.Text = jsonobjManifest("ManifestNo")
        txtNotes.Text = jsonobjManifest("Notes")
        txtPackages.Text = jsonobjManifest("Packages")
        txtPieces.Text = jsonobjManifest("Pieces")
        lblManifestStatusID.Text = jsonobjManifest("ManifestStatusID")

        ' Invoice slots 2 to 4 that hold "0" are set to Nothing inside the JArray before binding,
        ' so the grid shows those cells empty.
        For Each detail As JObject In DetailsArray

            If detail("InvoiceNo2").ToString = "0" Then detail("InvoiceNo2") = Nothing
            If detail("InvoiceNo3").ToString = "0" Then detail("InvoiceNo3") = Nothing
            If detail("InvoiceNo4").ToString = "0" Then detail("InvoiceNo4") = Nothing


        Next

        ' The grid binds straight to the JArray, and AutoGenerateColumns was turned off above, so
        ' only the columns already defined on the grid are shown.
        dgvPackages.DataSource = DetailsArray
        ' Only status 1 shows the close and add-details buttons. CInt throws if the label text is
        ' not numeric.
        If CInt(lblManifestStatusID.Text) = 1 Then

            btnCloseManifest.Visible = True
            btnAddManifestDetails.Visible = True
        Else
            btnAddManifestDetails.Visible = False

            btnCloseManifest.Visible = False
        End If

        Return True

    End Function

    Private Sub btnCreateNewManifest_Click(sender As Object, e As EventArgs) Handles btnCreateNewManifest.Click
        Dim NewManifestJson = web.GetNewManifestNo(frmMain.UserName, frmMain.Password)
        Dim jsonobjManifest As JObject = JObject.Parse(NewManifestJson)
        txtManifestDate.Text = jsonobjManifest("mDate")
        txtManifestNo.Text = jsonobjManifest("ManifestNo")
        txtNotes.Text = ""
        txtPackages.Text = "0"
        txtPieces.Text = "0"
        ' The grid is emptied because a freshly numbered manifest has no details yet.
        dgvPackages.DataSource = Nothing
        btnCreateNewManifest.Visible = False
        btnUpdateManifest.Visible = True
        btnNewManifest.Visible = True
        gbManifestDetailsEditor.Visible = True
        gbPackagesList.Visible = True
        btnAddManifestDetails.Visible = True
        GetNewBarcode()
        txtCustomerNo.Focus()

    End Sub

    Private Sub GroupBox3_Enter(sender As Object, e As EventArgs) Handles gbManifestDetailsEditor.Enter

    End Sub

    Private Sub cbrefrigerant_CheckedChanged(sender As Object, e As EventArgs) Handles cbrefrigerant.CheckedChanged

    End Sub

    Private Sub cbCheque_CheckedChanged(sender As Object, e As EventArgs) Handles cbCheque.CheckedChanged
        ' Checking enables the amount, date, compute button and day count. Unchecking disables
        ' them all but clears only the amount, so the date and day count keep their values.
        If cbCheque.Checked Then
            txtChequeAmount.Enabled = True
            dtpChequeDate.Enabled = True
            btnCompute.Enabled = True
            txtDaysCount.Enabled = True

        Else
            dtpChequeDate.Enabled = False
            txtChequeAmount.Enabled = False
            txtChequeAmount.Text = ""
            btnCompute.Enabled = False

            txtDaysCount.Enabled = False


        End If

    End Sub

    Private Sub cbCash_CheckedChanged(sender As Object, e As EventArgs) Handles cbCash.CheckedChanged
        If cbCash.Checked = True Then

            txtCashAmount.Enabled = True
            Dim InvoiceAmount1 As Double = 0
            Dim InvoiceAmount2 As Double = 0
            Dim InvoiceAmount3 As Double = 0
            Dim InvoiceAmount4 As Double = 0
            ' Empty boxes count as 0, but text that cannot be parsed makes Double.Parse throw.
            ' Example: amounts 100, empty, 25.5 and empty give a cash total of 125.5.
            If Not String.IsNullOrEmpty(txtInvoiceAmount.Text) Then InvoiceAmount1 = Double.Parse(txtInvoiceAmount.Text)
            If Not String.IsNullOrEmpty(txtInvoiceAmount2.Text) Then InvoiceAmount2 = Double.Parse(txtInvoiceAmount2.Text)
            If Not String.IsNullOrEmpty(txtInvoiceAmount3.Text) Then InvoiceAmount3 = Double.Parse(txtInvoiceAmount3.Text)
            If Not String.IsNullOrEmpty(txtInvoiceAmount4.Text) Then InvoiceAmount4 = Double.Parse(txtInvoiceAmount4.Text)


            txtCashAmount.Text = (InvoiceAmount1 + InvoiceAmount2 + InvoiceAmount3 + InvoiceAmount4).ToString()
        Else
            ' Unchecking clears the total, so checking again recomputes it from the current
            ' invoice amounts.
            txtCashAmount.Enabled = False

            txtCashAmount.Text = ""
        End If

    End Sub

    Private Sub cbCollecting_CheckedChanged(sender As Object, e As EventArgs) Handles cbCollecting.CheckedChanged
        If cbCollecting.Checked Then
            txtCollectingAmount.Enabled = True

        Else
            ' Unlike the cash and cheque fields, the collecting amount keeps its text when
            ' disabled.
            txtCollectingAmount.Enabled = False

        End If
    End Sub

End Class
