''' <summary>
''' Loads and saves the current user's barcode through LocalDatabase. On load it takes the user name
''' from frmMain, converts it to an integer to query barcodes, and shows the first row's
''' CurrentBarcode, or a blank if there is none. Save repeats the same query, then updates by the
''' numeric id when a row exists or inserts with the name string when it does not. Both paths catch
''' every exception and show it in an Arabic message box, so a non-numeric user name surfaces as an
''' error message.
''' </summary>
Public Class frmBarcode

    Private UserName As String = ""
    Private db As New LocalDatabase

    Private Sub frmBarcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        UserName = frmMain.UserName
        fill_CurrentBarcode()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim barcodes As DataTable = db.GetBarcodesByUserID(CInt(UserName))

            If barcodes.Rows.Count > 0 Then
                db.UpdateBarcode(CInt(UserName), txtBarcode.Text)
            Else
                db.InsertBarcode(txtBarcode.Text, UserName)
            End If

            MessageBox.Show("تم الحفظ بنجاح", "نجاح", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("خطأ أثناء الحفظ: " & ex.Message, "خطأ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub fill_CurrentBarcode()
        Try
            Dim barcodes = db.GetBarcodesByUserID(CInt(UserName))
            If barcodes.Rows.Count > 0 Then
                txtBarcode.Text = barcodes.Rows(0)("CurrentBarcode").ToString()
            Else
                txtBarcode.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show("خطأ أثناء تحميل الباركود: " & ex.Message)
        End Try
    End Sub

End Class
