''' <summary>
''' The start of part 002: login, then its main window's load through LocalDatabase.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub LoginOpensMainWindowAndSyncsRoutes()
        Using app As New TestApp
            app.Run(Sub()
                        ' User 1002 belongs to another client, which has a single route.
                        Dim main As frmMain = app.Login("1002", "5678")
                        Assert.Equal("مستودع الشفاء", main.lblClientName.Text)
                        ' Routes are synced on a thread of the program's own, so WaitFor handles
                        ' events until the single row has arrived.
                        Assert.True(TestApp.WaitFor(Function() app.Query("SELECT * FROM CustomerRoutes").Rows.Count = 1))
                        Assert.Equal("4|اربد|4|21|IR-04", String.Join("|", app.Query("SELECT RouteID, Name, CustomerIDinTp, CustomerIDinClient, RouteCode FROM CustomerRoutes").Rows(0).ItemArray))
                        Assert.Equal(8, app.Query("SELECT * FROM Settings").Rows.Count)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub FewerThanSixSettingsWarnAndSettingEightIsAddedOnce()
        Using app As New TestApp
            ' Execute appends "; SELECT 1" so that Query has a result to load; with IDs 6 and 7
            ' gone, six settings remain before the first login.
            app.Execute("DELETE FROM Settings WHERE ID IN (6, 7)")
            app.Run(Sub()
                        ' The first main window is closed so that the second Login finds only one;
                        ' SingleOrDefault throws when there are two.
                        app.Login("1002", "5678").Close()
                        ' The second login must not warn again or add setting 8 a second time; the
                        ' two checks after Run cover both.
                        Assert.NotNull(app.Login("1002", "5678"))
                    End Sub)
            Assert.Equal({"New Settings are Missed In Db !! "}, app.Messages)
            Assert.Equal({1, 2, 3, 4, 5, 8}, app.Query("SELECT ID FROM Settings ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
        End Using
    End Sub

    <Fact>
    Public Sub MenusRefuseWithoutPermissionAndExitEnds()
        Using app As New TestApp
            app.Run(Sub()
                        Dim main = app.Login("1002", "5678")
                        ' User 1002 is refused all three screens, and each refusal shows the same
                        ' message once.
                        main.tsmiCustomers.PerformClick()
                        main.tsmBarcode.PerformClick()
                        main.tsmiPrintingSettings.PerformClick()
                        Assert.Empty(Application.OpenForms.OfType(Of frmCustomers)())
                        ' After Exit the login form must be gone as well.
                        main.menuExit.PerformClick()
                        Assert.Empty(Application.OpenForms.OfType(Of frmLogin)())
                    End Sub)
            Assert.Equal(3, app.Messages.Count)
            Assert.All(app.Messages, Sub(m) Assert.Equal("ليس لديك الصلاحية الكافية لدخول هذه الشاشة", m))
        End Using
    End Sub

End Class
