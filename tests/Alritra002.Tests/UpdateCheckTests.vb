''' <summary>
''' Part 002 checks the served version before opening the manifest screen.
''' </summary>
Public Class UpdateCheckTests

    <Fact>
    Public Sub SameVersionOpensTheManifestScreen()
        Using app As New TestApp
            app.Run(Sub()
                        app.Login().tsmEntry.PerformClick()
                        Dim form = Application.OpenForms.OfType(Of frmManifestEntry)().Single()
                        form.btnCreateNewManifest.PerformClick()
                        Assert.Equal("5001", form.txtManifestNo.Text)
                    End Sub)
            Assert.Empty(app.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub OtherVersionPromptsAndSaysTheUpdaterIsMissing()
        TestApp.InOwnDomain(AddressOf OtherVersion)
    End Sub

    Private Shared Sub OtherVersion()
        Using app As New TestApp(version:="5")
            app.Run(Sub()
                        app.Login().tsmEntry.PerformClick()
                        Assert.True(TestApp.WaitFor(Function() Not Application.OpenForms.OfType(Of frmMain)().Any()))
                    End Sub)
            Assert.Equal({"يتوفر تحديث جديد. هل تريد تنزيله؟", "Updater.exe not found!"}, app.Messages.Take(2))
        End Using
    End Sub

End Class
