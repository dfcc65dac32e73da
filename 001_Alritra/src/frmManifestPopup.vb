Imports Newtonsoft.Json.Linq

''' <summary>
''' Lists the user's manifests from the service. The chosen one comes back in ManifestID with
''' DialogResult OK.
''' </summary>
Public Class frmManifestPopup
    Public ManifestID As Integer = -1
    Private web As New ws.wsAccessSoapClient

    Private Sub frmManifestPopup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgvManifests.AutoGenerateColumns = False
        Try
            dgvManifests.DataSource = JObject.Parse(web.GetManifests(frmMain.UserName, frmMain.Password))("Manifests")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click, dgvManifests.CellDoubleClick
        If dgvManifests.CurrentRow Is Nothing Then
            MessageBox.Show("اختر المانفيست ")
            Exit Sub
        End If
        ManifestID = CInt(dgvManifests.CurrentRow.Cells("colID").Value)
        DialogResult = DialogResult.OK
    End Sub
End Class
