''' <summary>
''' Part 001's main window: its settings check, pictures, menus, and the screens of settings,
''' printers and password that the menus open.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Deleting rows 6 and 7 leaves five settings, which is expected to raise exactly one warning
    ''' over two logins. After the run, row 8 exists once and rows 6 and 7 are still missing.
    ''' </summary>
    <Fact>
    Public Sub FewerThanSixSettingsWarnAndSettingEightIsAddedOnce()
        Using app As New TestApp
            app.Execute("DELETE FROM Settings WHERE ID IN (6, 7)")
            app.Run(Sub()
                        ' Closing the first main window and logging in again runs the settings
                        ' check a second time on the same database. Since row 8 was already added,
                        ' that check neither warns nor adds another row 8.
                        app.Login().Close()
                        Assert.NotNull(app.Login())
                    End Sub)
            Assert.Equal({"New Settings are Missed In Db !! "}, app.Messages)
            Assert.Equal({1, 2, 3, 4, 5, 8}, app.Query("SELECT ID FROM Settings ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
        End Using
    End Sub

    <Fact>
    Public Sub BackgroundPicturesTurnAndComeBackToTheFirst()
        Using app As New TestApp
            app.Run(Sub()
                        Dim main = app.Login()
                        Dim first As Image = main.Panel2.BackgroundImage
                        ' The timer handler is private, so it is found by reflection and called
                        ' directly rather than waiting for the timer. The sender is passed as
                        ' Nothing.
                        Dim tick = GetType(frmMain).GetMethod("pictureChangeTimer_tick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                        tick.Invoke(main, {Nothing, EventArgs.Empty})
                        Assert.NotSame(first, main.Panel2.BackgroundImage)
                        ' One tick changes the picture and four ticks in all bring back the very
                        ' first image object, so the pictures cycle.
                        For i = 1 To 3
                            tick.Invoke(main, {Nothing, EventArgs.Empty})
                        Next
                        Assert.Same(first, main.Panel2.BackgroundImage)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub MenusOpenTheirScreensOrRefuseWithoutPermissionAndExitEnds()
        Using app As New TestApp
            app.Run(Sub()
                        ' User 1002 with password 5678 is refused by three of the four menus
                        ' clicked. Only the manifest entry screen opens, and each refusal adds one
                        ' message, which is why the count after the run is three.
                        Dim main = app.Login("1002", "5678")
                        main.tsmiCustomers.PerformClick()
                        main.tsmialjame3.PerformClick()
                        main.tsmiSettings.PerformClick()
                        main.tsmEntry.PerformClick()
                        Assert.Single(Application.OpenForms.OfType(Of frmManifestEntry)())
                        Assert.Empty(Application.OpenForms.OfType(Of frmCustomers)())
                        ' Exit is expected to close the login window as well, ending the program
                        ' instead of returning to login.
                        main.menuExit.PerformClick()
                        Assert.Empty(Application.OpenForms.OfType(Of frmLogin)())
                    End Sub)
            Assert.Equal(3, app.Messages.Count)
            Assert.All(app.Messages, Sub(m) Assert.Equal("ليس لديك الصلاحية الكافية لدخول هذه الشاشة", m))
        End Using
    End Sub

    <Fact>
    Public Sub SettingValueToggledByAClickIsStored()
        Using app As New TestApp
            app.Run(Sub()
                        app.Login().tsmiSettings.PerformClick()
                        Dim form = Application.OpenForms.OfType(Of frmSettings)().Single()
                        ' Clicking the value cell of row index 6, the seventh row, toggles it. The
                        ' test expects that row to be stored as the setting with ID 7, written as
                        ' the text "True".
                        ClickCell(form.dgvSettings, form.colVal.Index, 6)
                        Assert.Equal(True, form.dgvSettings.Rows(6).Cells("colVal").Value)
                    End Sub)
            Assert.Equal("True", app.Query("SELECT sValue FROM Settings WHERE ID = 7").Rows(0)(0).ToString())
        End Using
    End Sub

    <Fact>
    Public Sub ChosenPrintersAreStoredCancelChangesNothingAndAFailedSaveIsShown()
        Using app As New TestApp
            ' Printer row 1 holds the barcode printer (see UsePrinters), so clearing it starts the
            ' barcode field empty.
            app.Execute("UPDATE PrinterSettings SET pValue = NULL WHERE ID = 1")
            ' The registered handler answers the next printers dialog by choosing PaperPrinter and
            ' confirming. It is replaced by a cancelling handler before the barcode button is
            ' clicked.
            app.OnDialog(Of frmPrinters)(Sub(printers)
                                              printers.lsbPrinters.SelectedItem = "PaperPrinter"
                                              printers.btnOK.PerformClick()
                                          End Sub)
            app.Run(Sub()
                        Dim main = app.Login()
                        main.tsmiPrintingSettings.PerformClick()
                        Dim form = Application.OpenForms.OfType(Of frmPrinterSettings)().Single()
                        form.btnSelectPaperPrinter.PerformClick()
                        app.OnDialog(Of frmPrinters)(Sub(printers) printers.btnCancel.PerformClick())
                        form.btnSelectBarcodePrinter.PerformClick()
                        form.Close()
                        main.tsmiPrintingSettings.PerformClick()
                        form = Application.OpenForms.OfType(Of frmPrinterSettings)().Single()
                        ' The screen is closed and reopened so both fields are read back from
                        ' storage. The barcode printer stays empty because the cancel saved
                        ' nothing.
                        Assert.Equal("|PaperPrinter", form.txtBarcodePrinter.Text & "|" & form.txtPaperPrinter.Text)
                        ' Renaming the table makes the next save fail. The failure message is
                        ' expected to name the table and to follow the single success message from
                        ' the paper printer save.
                        app.Execute("ALTER TABLE PrinterSettings RENAME TO PrinterSettingsGone")
                        app.OnDialog(Of frmPrinters)(Sub(printers)
                                                          printers.lsbPrinters.SelectedItem = "BarcodePrinter"
                                                          printers.btnOK.PerformClick()
                                                      End Sub)
                        form.btnSelectBarcodePrinter.PerformClick()
                    End Sub)
            Assert.Equal(2, app.Messages.Count)
            Assert.Equal("تم الحفظ بنجاح", app.Messages(0))
            Assert.Contains("PrinterSettings", app.Messages(1))
        End Using
    End Sub

    <Fact>
    Public Sub PasswordChangedThenLoginWithTheNewOne()
        Using app As New TestApp
            app.Run(Sub()
                        Dim main = app.Login()
                        ' Each attempt is old password, new password and confirmation. A
                        ' mismatched confirmation, a wrong old password and empty fields are
                        ' refused in that order, giving the first three messages; only the last
                        ' attempt succeeds.
                        For Each attempt In {({"1234", "abcd", "abce"}), ({"9999", "abcd", "abcd"}), ({"1234", "", ""}), ({"1234", "abcd", "abcd"})}
                            main.changepwd.PerformClick()
                            Dim form = Application.OpenForms.OfType(Of frmChangePass)().Single()
                            form.txtOldPassword.Text = attempt(0) : form.txtNewPassword.Text = attempt(1) : form.txtConfirmPassword.Text = attempt(2)
                            form.btnSave.PerformClick()
                            ' Disposing each screen lets the next click open a fresh one, so
                            ' Single finds exactly one open.
                            form.Dispose()
                        Next
                        Assert.Equal("abcd", main.Password)
                        main.Close()
                        ' The old password no longer logs in and the new one does, so the change
                        ' reached storage and not just the main window's Password.
                        Assert.Null(app.Login("1001", "1234"))
                        Assert.NotNull(app.Login("1001", "abcd"))
                    End Sub)
            Assert.Equal("كلمة المرور الجديدة و تأكيدها غير متطابقين", app.Messages(0))
            Assert.Contains("غير", app.Messages(1))
            Assert.Equal("ادخل كلمة المرور الحالية و الجديدة و تأكيدها", app.Messages(2))
        End Using
    End Sub

End Class
