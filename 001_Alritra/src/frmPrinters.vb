''' <summary>
''' Lists the printers installed on the machine. The chosen one comes back in PrinterName with
''' DialogResult OK; Cancel leaves PrinterName empty.
''' </summary>
Public Class frmPrinters
    Public PrinterName As String = ""

    Private Sub frmPrinters_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each name As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            lsbPrinters.Items.Add(name)
        Next
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, lsbPrinters.DoubleClick
        If lsbPrinters.SelectedItem Is Nothing Then
            MessageBox.Show("اختر الطابعة")
            Exit Sub
        End If
        PrinterName = lsbPrinters.SelectedItem.ToString()
        DialogResult = DialogResult.OK
    End Sub
End Class
