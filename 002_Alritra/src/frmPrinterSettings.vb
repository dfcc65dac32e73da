''' <summary>
''' Loads two printer names from the local database into text boxes when the form opens: the row
''' with ID 1 goes to the barcode printer box and ID 2 to the paper printer box. Each select button
''' opens the printer picker dialog. On OK, the chosen name goes into the matching box and both
''' settings are saved together, so the other box's current text is also written. Failures are shown
''' in a message box and not rethrown.
''' </summary>
Public Class frmPrinterSettings
    Dim db As New LocalDatabase
    Private Sub frmPrinterSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        fill_PrinterSettings()
    End Sub

    Private Sub UpdatePrinters()
        Try
            ' Both IDs are written on every save; a box whose Text is Nothing is stored as an
            ' empty string.
            db.UpdatePrinterSetting(1, If(txtBarcodePrinter.Text?.Trim(), ""))
            db.UpdatePrinterSetting(2, If(txtPaperPrinter.Text?.Trim(), ""))
            MessageBox.Show("تم الحفظ بنجاح")
        Catch ex As Exception
            MessageBox.Show("تعذر حفظ إعدادات الطابعة: " & ex.Message)
        End Try
    End Sub

    Private Sub fill_PrinterSettings()
        Try
            Dim dt = db.GetPrinterSettings()
            txtBarcodePrinter.Text = GetPrinterValueById(dt, 1)
            txtPaperPrinter.Text = GetPrinterValueById(dt, 2)
        Catch ex As Exception
            MessageBox.Show("تعذر تحميل إعدادات الطباعة: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Scans rows in order and skips null IDs. It stops at the first row whose ID matches, so later
    ''' duplicates are never read. It returns an empty string when nothing matches or the matched
    ''' pValue is null.
    ''' </summary>
    Private Function GetPrinterValueById(dt As DataTable, targetId As Integer) As String
        For Each row As DataRow In dt.Rows
            If Not IsDBNull(row("ID")) Then
                Dim id As Integer = Convert.ToInt32(row("ID"))
                If id = targetId Then
                    If Not IsDBNull(row("pValue")) Then
                        Return row("pValue").ToString()
                    End If
                    Exit For
                End If
            End If
        Next
        Return String.Empty
    End Function

    Private Sub btnSelectBarcodePrinter_Click(sender As Object, e As EventArgs) Handles btnSelectBarcodePrinter.Click
        Try
            Using frm As New frmPrinters()
                ' Cancelling the picker leaves both the box and the database unchanged.
                If frm.ShowDialog() = DialogResult.OK Then
                    txtBarcodePrinter.Text = frm.PrinterName
                    UpdatePrinters()
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnSelectPaperPrinter_Click(sender As Object, e As EventArgs) Handles btnSelectPaperPrinter.Click
        Try
            Using frm As New frmPrinters()
                If frm.ShowDialog() = DialogResult.OK Then
                    txtPaperPrinter.Text = frm.PrinterName
                    UpdatePrinters()
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
