Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Xml.Linq

''' <summary>
''' One program run for a test: a fresh courier service stand-in on a free loopback port, a fresh
''' local database and working folder, both written into this test assembly's config, and a
''' thread of its own for the forms (default instances such as frmMain are per thread). Message
''' boxes are answered with Answer and their texts kept in Messages, so none can hang a test.
''' </summary>
Public Class TestApp
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "alritra-test-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Service As CourierService.CourierServer
    Public ReadOnly Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Private ReadOnly OldDirectory As String = Environment.CurrentDirectory
    Private Watching As Boolean = True

    ''' <summary>
    ''' The service's free loopback port, written into this assembly's config for the program's
    ''' client to read. The local database is the config's relative file name, so each test's
    ''' working folder holds its own.
    ''' </summary>
    Public ReadOnly Port As Integer = ChoosePort()

    Private Shared Function ChoosePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim free As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim file As String = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile
        Dim config As XDocument = XDocument.Load(file)
        config.Descendants("endpoint").Single().SetAttributeValue("address", "http://127.0.0.1:" & free & "/wsAccess.asmx")
        For Each setting In config.Descendants("add").Where(Function(a) CStr(a.Attribute("key")) = "VersionUrl")
            setting.SetAttributeValue("value", "http://127.0.0.1:" & free & "/ZENVARELWin/version.txt")
        Next
        config.Save(file)
        ' The test runner has read the config already, and Mono's RefreshSection does nothing, so
        ' the cached configuration is dropped for the next read to load the file again.
        Dim system As Object = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        system.GetType().GetField("cfg", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(system, Nothing)
        Return free
    End Function

    Public Sub New(Optional version As String = "4")
        Directory.CreateDirectory(Folder)
        Dim data As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.json")).Replace("""Version"": ""4""", """Version"": """ & version & """")
        File.WriteAllText(Path.Combine(Folder, "data.json"), data)
        Service = New CourierService.CourierServer(Path.Combine(Folder, "data.json"))
        Service.Start(Port)
        Environment.CurrentDirectory = Folder

        Dim watcher As New Thread(AddressOf AnswerMessageBoxes) With {.IsBackground = True}
        watcher.Start()
    End Sub

    ''' <summary>
    ''' Runs the steps on a new thread with its own default forms, and rethrows what they threw.
    ''' </summary>
    Public Sub Run(steps As Action)
        Dim failure As Exception = Nothing
        Dim ui As New Thread(Sub()
                                 Try
                                     steps()
                                 Catch ex As Exception
                                     failure = ex
                                 Finally
                                     For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                         f.Dispose()
                                     Next
                                 End Try
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        If Not ui.Join(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the form steps did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.Message & " | messages: " & String.Join(" / ", Messages), failure)
    End Sub

    ''' <summary>
    ''' Lets the forms handle their pending events until the condition holds, for work that the
    ''' program does on threads of its own.
    ''' </summary>
    Public Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(50)
        Loop While Now < until
        Return False
    End Function

    ''' <summary>Logs in through the login form as the program starts, and returns the main window.</summary>
    Public Function Login(Optional user As String = "1001", Optional password As String = "1234") As frmMain
        Dim form As New frmLogin
        form.Show()
        form.txtUserName.Text = user
        form.txtPassword.Text = password
        form.btnLogin.PerformClick()
        Return Application.OpenForms.OfType(Of frmMain)().SingleOrDefault()
    End Function

    Public Function Query(sql As String) As DataTable
        Dim table As New DataTable
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(Folder, "Alritra.db")), cmd As New Mono.Data.Sqlite.SqliteCommand(sql, con)
            con.Open()
            table.Load(cmd.ExecuteReader())
        End Using
        Return table
    End Function

    Private Sub AnswerMessageBoxes()
        Dim textField As FieldInfo = Nothing
        Do While Watching
            Try
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso Not Equals(f.Tag, "answered") Then
                        f.Tag = "answered"
                        If textField Is Nothing Then textField = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                        SyncLock Messages
                            Messages.Add(CStr(textField.GetValue(f)))
                        End SyncLock
                        Dim result As DialogResult = Answer
                        f.BeginInvoke(New MethodInvoker(Sub() f.DialogResult = result))
                    End If
                Next
            Catch ex As InvalidOperationException
            End Try
            Thread.Sleep(50)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watching = False
        Service.Stop()
        Environment.CurrentDirectory = OldDirectory
    End Sub
End Class
