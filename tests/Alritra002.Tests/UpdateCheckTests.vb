''' <summary>
''' Part 002 checks the served version before opening the manifest screen.
''' </summary>
Public Class UpdateCheckTests

    <Fact>
    Public Sub SameVersionOpensTheManifestScreenWhosePdfIsPageNumbered()
        Using app As New TestApp
            app.Run(Sub()
                        ' Both the default version in TestApp and the version the service serves
                        ' are "4", so the check passes and the screen opens with no prompt.
                        app.Login().tsmEntry.PerformClick()
                        Dim form = Application.OpenForms.OfType(Of frmManifestEntry)().Single()
                        form.btnCreateNewManifest.PerformClick()
                        Assert.Equal("5001", form.txtManifestNo.Text)
                        ' No message box at all means no update prompt was shown.
                        Assert.Empty(app.Messages)
                        ' Enough lines for a second page.
                        For i = 1 To 40
                            form.txtCustomerNo.Text = "2"
                            ' Raise calls OnLeave, so the program reacts to the customer number as
                            ' it does when the user tabs out of the box.
                            Raise(form.txtCustomerNo, "OnLeave", EventArgs.Empty)
                            ' Each line gets its own barcode, 100000000001 to 100000000040, and
                            ' its own invoice number, 501 to 540.
                            form.txtBarcode.Text = CStr(100000000000 + i)
                            form.txtInvoiceNo.Text = CStr(500 + i)
                            form.btnAddManifestDetails.PerformClick()
                        Next
                        form.btnCloseManifest.PerformClick()
                        form.btnPrintManifest.PerformClick()
                    End Sub)
            ' The program writes under "C:/Labels" relative to the current directory, which
            ' TestApp set to this test's folder, so the file is found there.
            Dim pdf = IO.Directory.GetFiles(IO.Path.Combine(app.Folder, "C:", "Labels"), "Manifest*.pdf").Single()
            ' Forty lines fill two pages, so pdftotext finds the two page numbers in order.
            Assert.Equal({"Page 1 of 2", "Page 2 of 2"}, TestApp.PageNumbers(pdf))
        End Using
    End Sub

    <Fact>
    Public Sub TheWindowKeepsWorkingWhileTheVersionIsDownloaded()
        Using app As New TestApp
            ' A version server that answers after a second.
            Dim slow As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            slow.Start()
            Dim server As New Threading.Thread(Sub()
                                                   Using client = slow.AcceptTcpClient(), stream = client.GetStream()
                                                       Dim request(4095) As Byte
                                                       ' The request is read before the delay so the client
                                                       ' has finished sending; the reply body "4" matches
                                                       ' the served version, so no prompt follows.
                                                       stream.Read(request, 0, request.Length)
                                                       Threading.Thread.Sleep(1000)
                                                       Dim reply = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: 1" & vbCrLf & vbCrLf & "4")
                                                       stream.Write(reply, 0, reply.Length)
                                                   End Using
                                               End Sub) With {.IsBackground = True}
            server.Start()
            ' The listener bound to port 0, so the port it actually got is read back and put into
            ' the config in place of the service's own address.
            TestApp.UseVersionUrl("http://127.0.0.1:" & CType(slow.LocalEndpoint, Net.IPEndPoint).Port & "/version.txt")
            app.Run(Sub()
                        Dim main = app.Login()
                        Dim ticks As Integer = 0
                        ' A timer's Tick runs only while the form thread handles messages, so more
                        ' than five 50 ms ticks during the click show the window stayed responsive
                        ' during the one-second wait.
                        Dim timer As New Timer With {.Interval = 50}
                        AddHandler timer.Tick, Sub() ticks += 1
                        timer.Start()
                        main.tsmEntry.PerformClick()
                        timer.Stop()
                        Assert.True(ticks > 5, ticks & " ticks")
                        Assert.Single(Application.OpenForms.OfType(Of frmManifestEntry)())
                    End Sub)
            ' The server thread is a background thread, so stopping the listener is all the
            ' cleanup it needs.
            slow.Stop()
        End Using
    End Sub

    <Fact>
    Public Sub OtherVersionPromptsAndSaysTheUpdaterIsMissing()
        ' The program calls Application.Exit in this case, so the test runs in its own application
        ' domain to keep later tests' forms alive.
        TestApp.InOwnDomain(AddressOf OtherVersion)
    End Sub

    Private Shared Sub OtherVersion()
        ' version "5" is written into the service's data, so the served version differs from the
        ' program's.
        Using app As New TestApp(version:="5")
            app.Run(Sub()
                        app.Login().tsmEntry.PerformClick()
                        ' The window closes itself once the update path has ended.
                        Assert.True(TestApp.WaitFor(Function() Not Application.OpenForms.OfType(Of frmMain)().Any()))
                    End Sub)
            ' The first message is the prompt, answered Yes by default, and the second says the
            ' updater was not found.
            Assert.Equal({"يتوفر تحديث جديد. هل تريد تنزيله؟", "Updater.exe not found!"}, app.Messages.Take(2))
        End Using
    End Sub

End Class
