Imports Newtonsoft.Json.Linq

''' <summary>
''' Shows one manifest line as the service holds it: its fields, then its notes by name with
''' their amounts.
''' </summary>
Public Class frmPackagesDetails
    Public ManifestDetailsID As Integer
    Private web As New ws.wsAccessSoapClient

    Private Shared ReadOnly NoteNames As New Dictionary(Of Integer, String) From {
        {1, "مبرد"}, {2, "شيك"}, {3, "ختم"}, {4, "وزن اضافي"}, {5, "كاش"}, {6, "قابل للكسر"},
        {8, "تحصيل"}, {10, "مرتجع"}, {11, "اونلاين"}, {13, "ستاند"}, {14, "ادوية مرصدة"}}

    ''' <summary>
    ''' The grid calls this on a worker thread. Default instances are per thread, so the logged-in
    ''' user is read from the open main window.
    ''' </summary>
    Public Sub PackageDetail()
        Try
            Dim main As frmMain = Application.OpenForms.OfType(Of frmMain)().First()
            Dim detail As JObject = JObject.Parse(web.GetManifestDetails_By_ID(main.UserName, main.Password, CStr(ManifestDetailsID)))("ManifestDetail")
            For Each field As JProperty In detail.Properties()
                If field.Name <> "ManifestNotes" Then dgvDetails.Rows.Add(field.Name, field.Value.ToString())
            Next
            For Each note As JObject In detail("ManifestNotes")
                Dim name As String = ""
                NoteNames.TryGetValue(CInt(note("ManifestDetailsNotesID")), name)
                dgvDetails.Rows.Add(name, note("nValue").ToString())
            Next
            ' Mono's X11 driver deadlocks when a second thread runs a window loop of its own (the
            ' program froze once the dialog was scrolled), so the dialog runs on the window thread.
            main.Invoke(Sub() ShowDialog())
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
