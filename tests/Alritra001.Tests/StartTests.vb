''' <summary>
''' The start of the program: the login form, and the main window's load.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub LoginOpensMainWindowAndSyncsRoutes()
        ' TestApp starts the courier service on a free loopback port with a fresh database and
        ' folder, and Run executes the steps on a thread of its own, rethrowing any failure
        ' together with the captured messages.
        Using app As New TestApp
            app.Run(Sub()
                        Dim main As frmMain = app.Login()
                        Assert.NotNull(main)
                        Assert.Equal("1001", main.lblUsername.Text)
                        Assert.Equal("صيدلية النور", main.lblClientName.Text)
                        Assert.Equal(",28,29,30,31,32,37,", main.Perms)
                        ' Routes are synced off the form thread, so WaitFor keeps handling events
                        ' until both rows have arrived, for up to twenty seconds.
                        Assert.True(TestApp.WaitFor(Function() app.Query("SELECT * FROM CustomerRoutes").Rows.Count = 2))
                        Dim routes = app.Query("SELECT RouteID, Name, CustomerIDinTp, RouteCode FROM CustomerRoutes WHERE CustomerIDinClient = 15")
                        Assert.Equal("7|عمان - الشميساني|2|AM-07", String.Join("|", routes.Rows(0).ItemArray))
                        Assert.Equal(8, app.Query("SELECT * FROM Settings").Rows.Count)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordAndEmptyFieldsAreRefused()
        Using app As New TestApp
            app.Run(Sub()
                        Assert.Null(app.Login("1001", "wrong"))
                        Assert.Null(app.Login("", "1234"))
                    End Sub)
            ' Messages is read after Run has returned: each refused login left exactly one message
            ' box, in the order the two attempts were made.
            Assert.Equal(2, app.Messages.Count)
            Assert.Contains("كلمة", app.Messages(0))
            Assert.Equal("ادخل اسم المستخدم و كلمة المرور", app.Messages(1))
        End Using
    End Sub

End Class
