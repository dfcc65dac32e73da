Imports Newtonsoft.Json.Linq

''' <summary>
''' The first window. The service's CheckLogin checks the user; on success the user, client name
''' and permissions go to the default instance frmMain, which the other screens read, and this
''' form stays hidden until frmMain closes, which ends the program.
''' </summary>
Public Class frmLogin
    Private web As New ws.wsAccessSoapClient

    Private Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click
        If String.IsNullOrWhiteSpace(txtUserName.Text) OrElse String.IsNullOrEmpty(txtPassword.Text) Then
            MessageBox.Show("ادخل اسم المستخدم و كلمة المرور")
            Exit Sub
        End If
        Try
            Dim jsonObj As JObject = JObject.Parse(web.CheckLogin(txtUserName.Text.Trim, txtPassword.Text))
            If Not Boolean.Parse(jsonObj("Result")("IsDone").ToString()) Then
                MessageBox.Show(jsonObj("Result")("Msg").ToString())
                Exit Sub
            End If
            frmMain.UserName = txtUserName.Text.Trim
            frmMain.Password = txtPassword.Text
            frmMain.ClientName = jsonObj("ClientName").ToString()
            frmMain.Perms = jsonObj("Perms").ToString()
            AddHandler frmMain.FormClosed, Sub() Close()
            frmMain.Show()
            Hide()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
