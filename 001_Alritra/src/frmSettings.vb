' Lists boolean settings in a grid and flips one when its value cell is clicked: the Settings
' table is bound to dgvSettings using designer columns only, and a colVal click saves the opposite
' value by ID, then reloads the grid.
Imports Tp.DAL2TableAdapters
Public Class frmSettings
    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call fill_Settings()
    End Sub
    Private Sub fill_Settings()
        dgvSettings.AutoGenerateColumns = False
        Dim ad As New SettingsTableAdapter
        Dim dt As DAL2.SettingsDataTable = ad.GetData
        dgvSettings.DataSource = dt
    End Sub

    Private Sub dgvSettings_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSettings.CellContentClick
        ' Header clicks (row index -1) and clicks in any other column are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex <> colVal.Index Then Exit Sub
        Dim ID As Integer = Integer.Parse(dgvSettings.Rows(e.RowIndex).Cells("colID").Value.ToString)
        ' The cell text must parse as True or False; otherwise Boolean.Parse throws before
        ' anything is saved.
        Dim curBool As Boolean = Boolean.Parse(dgvSettings.Rows(e.RowIndex).Cells("colVal").Value.ToString)
        Dim ad As New SettingsTableAdapter
        If curBool = True Then
            ad.UpdateByID(False, ID)
        Else
            ad.UpdateByID(True, ID)
        End If
        Call fill_Settings()
        MessageBox.Show("تم التعديل بنجاح")
    End Sub
End Class
