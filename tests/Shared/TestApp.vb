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
    Private ReadOnly Dialogs As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly OldDirectory As String = Environment.CurrentDirectory
    Private Watching As Boolean = True
    Private ReadOnly Started As Date = Now.AddSeconds(-1)

    ''' <summary>
    ''' The service's free loopback port, written into this assembly's config for the program's
    ''' client to read, with the full path of this test's local database: a thread the program left
    ''' running in an earlier test then keeps to that test's file.
    ''' </summary>
    Public ReadOnly Port As Integer = ChoosePort(Folder)

    Private Shared Function ChoosePort(folder As String) As Integer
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
        config.Descendants("add").Single(Function(a) CStr(a.Attribute("key")) = "LocalDatabase").SetAttributeValue("value", Path.Combine(folder, "Alritra.db"))
        config.Save(file)
        DropCachedConfig()
        Return free
    End Function

    ''' <summary>
    ''' The test runner has read the config already, and Mono's RefreshSection does nothing, so
    ''' the cached configuration is dropped for the next read to load the file again.
    ''' </summary>
    Private Shared Sub DropCachedConfig()
        Dim system As Object = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        system.GetType().GetField("cfg", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(system, Nothing)
    End Sub

    ''' <summary>Points the update check at another address, until the next test's start.</summary>
    Public Shared Sub UseVersionUrl(url As String)
        Dim file As String = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile
        Dim config As XDocument = XDocument.Load(file)
        config.Descendants("add").Single(Function(a) CStr(a.Attribute("key")) = "VersionUrl").SetAttributeValue("value", url)
        config.Save(file)
        DropCachedConfig()
    End Sub

    ''' <summary>
    ''' In-process the program's executable is the test host, so the fonts and logo that the build
    ''' puts beside the program are put beside the host as well.
    ''' </summary>
    Private Shared ReadOnly BesideHost As Boolean = CopyBesideHost("Font", "Images")

    Private Shared Function CopyBesideHost(ParamArray folders() As String) As Boolean
        For Each name As String In folders
            Dim target As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), name)
            Directory.CreateDirectory(target)
            For Each file As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name))
                Dim copy As String = Path.Combine(target, Path.GetFileName(file))
                ' The other test project may be copying the same file at the same time.
                Try
                    If Not IO.File.Exists(copy) OrElse New FileInfo(copy).Length <> New FileInfo(file).Length Then IO.File.Copy(file, copy, True)
                Catch ex As IOException When IO.File.Exists(copy)
                End Try
            Next
        Next
        Return True
    End Function

    <System.Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Waits a little for the X server when it does not answer at once: the forms of the whole
    ''' test process fail for good if the first of them finds no display. The connection stays
    ''' open, as an X server resets when its last client leaves and refuses connections meanwhile.
    ''' </summary>
    Private Shared ReadOnly DisplayReady As Boolean = WaitForDisplay()

    Private Shared Function WaitForDisplay() As Boolean
        For attempt As Integer = 1 To 40
            Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
            If display <> IntPtr.Zero Then Return True
            Thread.Sleep(250)
        Next
        Return False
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
        Dim finished As Boolean = False
        Dim ui As New Thread(Sub()
                                 Try
                                     ' As the program's start does (My Project/Application.Designer.vb).
                                     WindowsFormsSynchronizationContext.AutoInstall = False
                                     steps()
                                 Catch ex As Exception
                                     failure = ex
                                 End Try
                                 ' Only this thread's forms: a dialog the program runs on a thread of its own ends there.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(open) Not open.InvokeRequired).ToList()
                                     f.Dispose()
                                 Next
                                 finished = True
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        If Not ui.Join(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the form steps did not finish")
        If Not finished Then Throw New InvalidOperationException("the form steps ended abnormally")
        If failure IsNot Nothing Then Throw New Exception(failure.Message & " | messages: " & String.Join(" / ", Messages), failure)
    End Sub

    ''' <summary>
    ''' Runs a test whose program ends itself (Application.Exit) in an application domain of its
    ''' own, so that the forms of the tests after it are not ended too.
    ''' </summary>
    Public Shared Sub InOwnDomain(test As CrossAppDomainDelegate)
        Dim setup As New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile}
        Dim domain As AppDomain = AppDomain.CreateDomain("own", Nothing, setup)
        Try
            domain.DoCallBack(test)
        Finally
            AppDomain.Unload(domain)
        End Try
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

    ''' <summary>The courier service as the programs call it.</summary>
    Public ReadOnly Property Web As ws.wsAccessSoapClient
        Get
            Return New ws.wsAccessSoapClient
        End Get
    End Property

    ''' <summary>
    ''' Reads the local database, after the program's own data layer has made it.
    ''' </summary>
    Public Function Query(sql As String) As DataTable
        Call New DAL2TableAdapters.SettingsTableAdapter().GetData()
        Dim table As New DataTable
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(Folder, "Alritra.db")), cmd As New Mono.Data.Sqlite.SqliteCommand(sql, con)
            con.Open()
            table.Load(cmd.ExecuteReader())
        End Using
        Return table
    End Function

    ''' <summary>
    ''' What the user does in a dialog of this type when the program opens one; it runs on the
    ''' dialog's own thread.
    ''' </summary>
    Public Sub OnDialog(Of T As Form)(steps As Action(Of T))
        SyncLock Dialogs
            Dialogs(GetType(T).FullName) = Sub(f) steps(CType(f, T))
        End SyncLock
    End Sub

    ''' <summary>
    ''' In the next open-file dialog the user types this path as the file name and clicks Open.
    ''' </summary>
    Public Sub OnFileDialog(file As String)
        SyncLock Dialogs
            Dialogs("System.Windows.Forms.CommonDialog+DialogForm") =
                Sub(f)
                    f.Controls.OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                    f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Open").PerformClick()
                End Sub
        End SyncLock
    End Sub

    Public Sub Execute(sql As String)
        Query(sql & "; SELECT 1")
    End Sub

    ''' <summary>
    ''' The jobs that reached a stand-in printer's folder from this test: those since it began named
    ''' after a file the program wrote into this test's C:/Labels folder (the program's random file
    ''' names repeat across runs).
    ''' </summary>
    Public Function PrintedJobs(printer As String) As List(Of String)
        Dim folder As String = Path.Combine(If(Environment.GetEnvironmentVariable("ALRITRA_PRINT_DIR"), "/tmp/alritra-printers"), printer)
        Dim labels As String = Path.Combine(Me.Folder, "C:", "Labels")
        If Not Directory.Exists(folder) OrElse Not Directory.Exists(labels) Then Return New List(Of String)
        Dim names = Directory.GetFiles(labels).Select(Function(f) Path.GetFileName(f)).ToList()
        Return Directory.GetFiles(folder).Where(Function(job) IO.File.GetLastWriteTime(job) >= Started AndAlso names.Any(Function(n) job.EndsWith("-" & n))).ToList()
    End Function

    ''' <summary>
    ''' A label document's body in order: T a filled table, E an empty one, S a section break and
    ''' P a page break.
    ''' </summary>
    Public Shared Function LabelLayout(file As String) As String
        Dim w As XNamespace = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"
        Using zip = Compression.ZipFile.OpenRead(file), stream = zip.GetEntry("word/document.xml").Open()
            Return String.Concat(XDocument.Load(stream).Root.Element(w + "body").Elements().Select(
                Function(e)
                    If e.Name = w + "tbl" Then Return If(e.Descendants(w + "t").Any(Function(t) t.Value <> "") OrElse e.Descendants(w + "drawing").Any(), "T", "E")
                    If e.Descendants(w + "sectPr").Any() Then Return "S"
                    Return If(e.Descendants(w + "br").Any(Function(b) CStr(b.Attribute(w + "type")) = "page"), "P", "")
                End Function))
        End Using
    End Function

    ''' <summary>The "Page x of y" lines of a PDF file, in page order, as pdftotext reads them.</summary>
    Public Shared Function PageNumbers(file As String) As String()
        Using pdftotext = Process.Start(New ProcessStartInfo("pdftotext", """" & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return Text.RegularExpressions.Regex.Matches(pdftotext.StandardOutput.ReadToEnd(), "Page \d+ of \d+").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Value).ToArray()
        End Using
    End Function

    ''' <summary>The CUPS default printer, as lpstat reports it.</summary>
    Public Shared Function DefaultPrinter() As String
        Using lpstat = Process.Start(New ProcessStartInfo("lpstat", "-d") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return lpstat.StandardOutput.ReadToEnd()
        End Using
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
                    ElseIf Dialogs.ContainsKey(f.GetType().FullName) AndAlso f.Visible AndAlso Not Equals(f.Tag, "answered") Then
                        f.Tag = "answered"
                        Dim steps As Action(Of Form) = Dialogs(f.GetType().FullName)
                        f.BeginInvoke(New MethodInvoker(Sub() steps(f)))
                    End If
                Next
            Catch ex As Exception
                Console.WriteLine("message box watcher: " & ex.Message)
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

''' <summary>
''' Raises a control's event the way a user's action does, through its protected On... method.
''' </summary>
Public Module UserActions
    Public Sub Raise(target As Control, method As String, args As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    Public Sub ClickCell(grid As DataGridView, column As Integer, row As Integer)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        Raise(grid, "OnCellContentClick", New DataGridViewCellEventArgs(column, row))
    End Sub

    Public Sub PressKey(target As Control, key As Keys)
        Raise(target, "OnKeyDown", New KeyEventArgs(key))
    End Sub
End Module
