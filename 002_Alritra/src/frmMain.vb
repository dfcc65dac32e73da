Imports System.Net
Imports Newtonsoft.Json.Linq

Public Class frmMain
    Dim web As New ws.wsAccessSoapClient
    ''' <summary>
    ''' Position in images of the background currently shown on Panel2; it starts at 0 and
    ''' pictureChangeTimer_tick advances it.
    ''' </summary>
    Dim Index As Integer
    Private images As New List(Of Image)()
    ''' <summary>
    ''' The caller fills these before the form is shown. Perms is read as a comma-delimited list of
    ''' permission IDs: the menu handlers call Perms.Contains on it without a null check.
    ''' </summary>
    Public UserName, Password, ClientName, Perms As String

    Dim db As New LocalDatabase()
    Private Sub menuTransactions_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub menuExit_Click(sender As Object, e As EventArgs) Handles menuExit.Click
        Close()
    End Sub

    Private Sub changepwd_Click(sender As Object, e As EventArgs) Handles changepwd.Click
        Dim frm As New frmChangePass()
        frm.Show()
    End Sub

    Private Sub tsmBarcode_Click(sender As Object, e As EventArgs)
        Dim frm As New frmBarcode()
        frm.Show()
    End Sub
    ''' <summary>
    ''' Compares the server's version text with the built-in value using plain string inequality.
    ''' Any different answer, older or newer, counts as an update. Every failure, such as a missing
    ''' URL or a network error, falls into the empty Catch, and the app carries on.
    ''' </summary>
    Private Sub CheckForUpdates()
        Dim currentVersion As String = "4"
        Dim versionUrl As String = System.Configuration.ConfigurationManager.AppSettings("VersionUrl")

        Dim latestVersion As String = ""

        Try
            Using webClient As New System.Net.WebClient()
                ' The download runs in the background while the window keeps handling its
                ' messages, so it does not freeze until the server answers.
                Dim download = webClient.DownloadStringTaskAsync(versionUrl)
                ' Wait(50) returns False while the download is still running. Each loop therefore
                ' gives the UI about 50 ms before pumping messages again.
                While Not download.Wait(50)
                    Application.DoEvents()
                End While
                ' Trim removes the trailing newline or spaces the server may send, so "4" followed
                ' by a line break still equals "4".
                latestVersion = download.Result.Trim()
            End Using

            ' Once the versions differ, every branch below ends in Application.Exit, whether the
            ' user answers Yes or No and whether or not the updater starts.
            If latestVersion <> currentVersion Then
                Dim result = MessageBox.Show("يتوفر تحديث جديد. هل تريد تنزيله؟", "تحديث جديد", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If result = DialogResult.Yes Then
                    Dim updaterPath = Application.StartupPath & "\Update.exe"
                    If System.IO.File.Exists(updaterPath) Then
                        Dim updateStartInfo As ProcessStartInfo = New ProcessStartInfo()
                        updateStartInfo.FileName = updaterPath
                        ' The "runas" verb asks Windows to start the updater elevated. If the user
                        ' declines the elevation prompt, Process.Start throws and the error
                        ' message below is shown.
                        updateStartInfo.Verb = "runas"

                        Try
                            Process.Start(updateStartInfo)
                            Application.Exit()
                        Catch ex As Exception
                            MessageBox.Show("Failed to start Updater.exe. Please run as Administrator.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Else
                        MessageBox.Show("Updater.exe not found!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Application.Exit()
                Else
                    Application.Exit()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsmEntry_Click(sender As Object, e As EventArgs) Handles tsmEntry.Click
        Try
        ' The update check runs each time this menu item is clicked, before the permission test.
        ' On a version mismatch it can end the application before the form opens.
        CheckForUpdates()

        Catch ex As Exception

        End Try
        ' The commas on both sides make the match exact. ",28," is found in ",12,28,30," but not
        ' in ",128,". This means Perms must keep its leading and trailing commas.
        If Perms.Contains(",28,") Then
            Dim frm As New frmManifestEntry()
            frm.Show()
        Else
            MessageBox.Show("ليس لديك الصلاحية الكافية لدخول هذه الشاشة")
            Return
        End If

    End Sub
    Private Sub tsmEntryExcel_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub tsmTracking_Click(sender As Object, e As EventArgs)
        Dim frm As New frmManifestPopup()
        frm.Show()

    End Sub

    Private Sub tsmiCustomers_Click(sender As Object, e As EventArgs) Handles tsmiCustomers.Click
        ' Same exact-ID check as the manifest entry menu, using permission 30.
        If Perms.Contains(",30,") Then
            Dim frm As New frmCustomers()
            frm.Show()
        Else
            MessageBox.Show("ليس لديك الصلاحية الكافية لدخول هذه الشاشة")
            Return
        End If

    End Sub

    Private Sub tsmBarcode_Click_1(sender As Object, e As EventArgs) Handles tsmBarcode.Click
        ' Same exact-ID check, using permission 37 for the barcode screen.
        If Perms.Contains(",37,") Then
            Dim frm As New frmBarcode()
            frm.Show()
        Else
            MessageBox.Show("ليس لديك الصلاحية الكافية لدخول هذه الشاشة")
            Return
        End If

    End Sub

    Private Sub tsmiSettings_Click(sender As Object, e As EventArgs) Handles tsmiSettings.Click
        ' Same exact-ID check, using permission 31 for the settings screen.
        If Perms.Contains(",31,") Then
            Dim frm As New frmSettings()
            frm.Show()
        Else
            MessageBox.Show("ليس لديك الصلاحية الكافية لدخول هذه الشاشة")
            Return
        End If

    End Sub

    Private Sub اعداداتالطباعةToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiPrintingSettings.Click
        ' Same exact-ID check, using permission 32 for the printer settings screen.
        If Perms.Contains(",32,") Then
            Dim frm As New frmPrinterSettings()
            frm.Show()
        Else
            MessageBox.Show("ليس لديك الصلاحية الكافية لدخول هذه الشاشة")
            Return
        End If
    End Sub
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblUsername.Text = UserName
        lblClientName.Text = ClientName

        Dim dt As DataTable = db.GetAllSettings()
        ' This only warns when fewer than six settings rows exist. Loading continues either way.
        If dt.Rows.Count() < 6 Then
            MessageBox.Show("New Settings are Missed In Db !! ")
        End If

        ' Adds setting 8 with its default value only when no row with that ID exists yet, so
        ' repeated loads do not create duplicates.
        If dt.Select("ID = 8").Length = 0 Then
            db.InsertSetting(8, "اظهار قيمة الكاش و الشيكات بدل الفواتير  عند الادخال", True, 0)
        End If

        Try

            images.Add(New Bitmap(My.Resources.background1))
            images.Add(New Bitmap(My.Resources.background11))
            images.Add(New Bitmap(My.Resources.background2))
            images.Add(New Bitmap(My.Resources.background3))

            Dim pictureChangeTimer As New Timer()
            AddHandler pictureChangeTimer.Tick, AddressOf pictureChangeTimer_tick
            pictureChangeTimer.Interval = 60000

            ' Index is still 0 here, so the first image shows at once instead of after the first
            ' one-minute tick.
            Panel2.BackgroundImage = images(Index)
            pictureChangeTimer.Start()

            Dim routesTimer As New Timer()
            AddHandler routesTimer.Tick, AddressOf GetMappedRouteTimer_tick
            ' 21,600,000 ms is 6 hours between route refreshes.
            routesTimer.Interval = 21600000
            routesTimer.Start()
            ' The timer's first tick comes only after 6 hours, so this thread performs the first
            ' refresh right away. It runs off the UI thread so the web call does not block
            ' loading.
            Dim getMappedRouteThread As New System.Threading.Thread(
                    Sub()
                        GetMappedRoutes()
                    End Sub
                )
            getMappedRouteThread.Start()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Pulls the route-to-customer mapping from the web service and upserts it into the local
    ''' database, keyed by the client customer ID. It runs on worker threads, not the UI thread. Any
    ''' exception stops the remaining items silently.
    ''' </summary>
    Private Sub GetMappedRoutes()
        Try
            Dim routeResponse As String = web.GetMappedCustomersRoutes(UserName, Password)
            Dim routesResp As JObject = JObject.Parse(routeResponse)


            ' TryCast yields Nothing when the key is missing or not an array. In that case the
            ' method returns without touching the database.
            Dim mapped As JArray = TryCast(routesResp("MappedCustomers"), JArray)

            If mapped Is Nothing Then Return

            For Each item As JObject In mapped

                Dim routeId As Integer = 0
                Dim tpCustomerId As Integer = 0
                Dim clientCustomerId As Integer = 0
                Dim tpCustomerCode As String = Nothing
                Dim clientCustomerName As String = Nothing
                ' Value(Of Integer?) returns Nothing for a missing or null key, and
                ' GetValueOrDefault then turns that into 0.
                routeId = item.Value(Of Integer?)("RouteID").GetValueOrDefault(0)
                tpCustomerId = item.Value(Of Integer?)("CustomerIDinTp").GetValueOrDefault(0)
                clientCustomerId = item.Value(Of Integer?)("CustomerIDinClient").GetValueOrDefault(0)
                tpCustomerCode = item.Value(Of String)("RouteCode")
                clientCustomerName = item.Value(Of String)("Name")


                ' An item without a positive client customer ID cannot be matched to a local row,
                ' so it is skipped.
                If clientCustomerId <= 0 Then
                    Continue For
                End If

                ' A positive result means a row already exists for this customer and gets updated.
                ' Zero or less means a new row is inserted.
                Dim customerRouteId = db.GetCustomerRouteIdByCustomerIDinClient(clientCustomerId)
                If customerRouteId > 0 Then
                    Try
                        db.UpdateCustomerRouteById(customerRouteId, routeId, tpCustomerId, tpCustomerCode)
                    Catch
                        ' If the update with the code fails, the row is retried without the code,
                        ' so route and customer IDs still get stored.
                        db.UpdateCustomerRouteNoCodeById(customerRouteId, routeId, tpCustomerId)
                    End Try
                Else
                    Try
                        db.InsertCustomerRoute(routeId, If(clientCustomerName, ""), tpCustomerId, clientCustomerId, tpCustomerCode)
                    Catch
                        ' The fallback insert stores an empty code, and a missing name has already
                        ' been replaced by an empty string.
                        db.InsertCustomerRoute(routeId, If(clientCustomerName, ""), tpCustomerId, clientCustomerId, "")
                    End Try
                End If

            Next
        Catch ex As Exception

        End Try

    End Sub
    Private Sub GetMappedRouteTimer_tick(sender As Object, e As EventArgs)
        Try

            ' Each tick starts a fresh thread, so a slow refresh never holds the UI timer.
            Dim getMappedRouteThread As New System.Threading.Thread(
                Sub()
                    GetMappedRoutes()
                End Sub
            )
            getMappedRouteThread.Start()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub pictureChangeTimer_tick(sender As Object, e As EventArgs)
        Try

            Index += 1
            ' This wraps the position so the images cycle. With four images, Index goes 3, then 4,
            ' then back to 0.
            If (Index >= images.Count) Then
                Index = 0
            End If

            Panel2.BackgroundImage = images(Index)
        Catch ex As Exception

        End Try

    End Sub
End Class
