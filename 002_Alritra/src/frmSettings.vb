''' <summary>
''' Shows every setting in a grid that uses its own designed columns; clicking a value cell flips
''' that setting between on and off in the database and then reloads the grid.
''' </summary>
Public Class frmSettings
    Dim db As New LocalDatabase
    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        fill_Settings()
    End Sub

    Private Sub fill_Settings()
        dgvSettings.AutoGenerateColumns = False
        dgvSettings.DataSource = db.GetAllSettingsOrdered()
    End Sub

    Private Sub dgvSettings_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSettings.CellContentClick
        If e.RowIndex < 0 Then Exit Sub
        ' The grid's blank new row holds no setting.
        If dgvSettings.Rows(e.RowIndex).IsNewRow Then Exit Sub
        ' Row -1 (the header) is rejected above, and only clicks in the colVal column toggle.
        If e.ColumnIndex <> dgvSettings.Columns("colVal").Index Then Exit Sub

        Dim id As Integer = Convert.ToInt32(dgvSettings.Rows(e.RowIndex).Cells("colID").Value)

        Dim valObj = dgvSettings.Rows(e.RowIndex).Cells("colVal").Value
        Dim sVal As Boolean = False
        If Not IsDBNull(valObj) Then
            ' Null counts as off and any nonzero value as on, so a stored 0 writes True and a
            ' stored 1 writes False.
            sVal = (Convert.ToInt32(valObj) <> 0)
        End If
        db.UpdateSetting(id, Not sVal)
        ' Rebinding is what makes the grid show the value just stored.
        fill_Settings()
        MessageBox.Show("تم التعديل بنجاح")
    End Sub
End Class
