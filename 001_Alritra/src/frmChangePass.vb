Imports Newtonsoft.Json.Linq

''' <summary>
''' Changes the user's password on the service. On success later calls send the new password,
''' which is kept in frmMain.Password.
''' </summary>
Public Class frmChangePass
    ''' <summary>
    ''' The form creates one service client and uses it for each Save.
    ''' </summary>
    Private web As New ws.wsAccessSoapClient

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' All three boxes must be filled before the service is called. A blank one shows a message
        ' and returns.
        If String.IsNullOrEmpty(txtOldPassword.Text) OrElse String.IsNullOrEmpty(txtNewPassword.Text) OrElse String.IsNullOrEmpty(txtConfirmPassword.Text) Then
            MessageBox.Show("ادخل كلمة المرور الحالية و الجديدة و تأكيدها")
            Exit Sub
        End If
        ' The two passwords are compared as exact text, so case and spaces count.
        If txtNewPassword.Text <> txtConfirmPassword.Text Then
            MessageBox.Show("كلمة المرور الجديدة و تأكيدها غير متطابقين")
            Exit Sub
        End If
        Try
            ' The service returns JSON text whose Result object holds Msg and IsDone.
            Dim jsonObj As JObject = JObject.Parse(web.ChangePassword(frmMain.UserName, txtOldPassword.Text, txtNewPassword.Text))
            MessageBox.Show(jsonObj("Result")("Msg").ToString())
            ' The message is shown whatever the outcome, and the form stays open unless IsDone is
            ' true. A missing key, a value Boolean.Parse rejects or a service error goes to the
            ' Catch and leaves frmMain.Password unchanged.
            If Boolean.Parse(jsonObj("Result")("IsDone").ToString()) Then
                frmMain.Password = txtNewPassword.Text
                Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
