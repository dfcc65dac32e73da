' Shows and stores two printer names, one for barcodes and one for paper. On load,
' fill_PrinterSettings copies the first two PrinterSettings rows into the text boxes. Each select
' button opens frmPrinters; on OK it puts the chosen name in its box and calls UpdatePrinters,
' which writes both boxes back by ID.
Imports Tp.DAL2TableAdapters
Public Class frmPrinterSettings
    Private Sub btnSave_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub UpdatePrinters()
        Dim ad As New PrinterSettingsTableAdapter
        ' Both names are written on every call, so the box that was not just chosen is saved again
        ' with whatever it currently holds.
        ad.UpdateByID(txtBarcodePrinter.Text, 1)
        ad.UpdateByID(txtPaperPrinter.Text, 2)
        MessageBox.Show("تم الحفظ بنجاح")
    End Sub
    Private Sub frmPrinterSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call fill_PrinterSettings()
    End Sub
    Private Sub fill_PrinterSettings()
        Dim ad As New PrinterSettingsTableAdapter
        Dim dt As DAL2.PrinterSettingsDataTable = ad.GetData()
        ' With fewer than two rows the boxes keep their designer text. Rows are taken by position,
        ' row 0 for barcode and row 1 for paper, and a null pValue shows as empty.
        If dt.Rows.Count > 1 Then
            txtBarcodePrinter.Text = If(dt(0).IspValueNull, "", dt(0).pValue)
            txtPaperPrinter.Text = If(dt(1).IspValueNull, "", dt(1).pValue)
        End If
    End Sub

    Private Sub btnSelectBarcodePrinter_Click(sender As Object, e As EventArgs) Handles btnSelectBarcodePrinter.Click
        Try
            Dim frm As New frmPrinters()
            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                txtBarcodePrinter.Text = frm.PrinterName
                Call UpdatePrinters()
            End If
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnSelectPaperPrinter_Click(sender As Object, e As EventArgs) Handles btnSelectPaperPrinter.Click
        Try
            Dim frm As New frmPrinters()
            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                txtPaperPrinter.Text = frm.PrinterName
                Call UpdatePrinters()
            End If
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
