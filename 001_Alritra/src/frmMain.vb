' Hosts the main window after sign-in. It shows the user and client names and opens each child
' screen from the menu only when the comma-delimited permission list holds that screen's code. On
' load it seeds a missing setting row, changes the background image every minute, and copies
' customer route mappings from the web service into the local route table, at startup and again
' every six hours. The caller must fill the public credential and permission fields before the
' form loads, because the load handler and the route sync read them.
Imports System.Threading
Imports Newtonsoft.Json.Linq

Public Class frmMain
    ''' <summary>
    ''' Used by the background route sync threads; each call passes UserName and Password rather
    ''' than relying on a stored session.
    ''' </summary>
    Private web As New ws.wsAccessSoapClient
    ''' <summary>
    ''' Position in images of the picture shown on Panel2; it starts at 0, so the first image
    ''' appears at load.
    ''' </summary>
    Dim Index As Integer
    Dim images As New List(Of Image)
    Public UserName, Password, ClientName, Perms As String

    Private Sub menuTransactions_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs)

    End Sub
    Private Sub menuExit_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles menuExit.Click

        Me.Close()
    End Sub

    Private Sub changepwd_Click(sender As Object, e As EventArgs) Handles changepwd.Click
        Dim frm As New frmChangePass
        frm.Show()
    End Sub

    Private Sub tsmBarcode_Click(sender As Object, e As EventArgs)
        Dim frm As New frmBarcode
        frm.Show()
    End Sub

    Private Sub tsmEntry_Click(sender As Object, e As EventArgs) Handles tsmEntry.Click
        ' The code is wrapped in commas so that only a whole entry matches: ",28,29," opens the
        ' screen, while ",128," does not. Perms therefore needs commas around its first and last
        ' codes too.
        If Perms.Contains(",28,") Then
            Dim frm As New frmManifestEntry
            frm.Show()
        Else
            MessageBox.Show("ليس لديك الصلاحية الكافية لدخول هذه الشاشة")
        End If
    End Sub

    Private Sub tsmEntryExcel_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub tsmTracking_Click(sender As Object, e As EventArgs)

        Dim frm As New frmManifestPopup
        frm.Show()
    End Sub

    Private Sub tsmialjame3_Click(sender As Object, e As EventArgs) Handles tsmialjame3.Click
        If Perms.Contains(",29,") Then

            Dim frm As New frmEntry
            frm.Show()
        Else
            MessageBox.Show("ليس لديك الصلاحية الكافية لدخول هذه الشاشة")
        End If
    End Sub

    Private Sub tsmiCustomers_Click(sender As Object, e As EventArgs) Handles tsmiCustomers.Click
        If Perms.Contains(",30,") Then
            Dim frm As New frmCustomers
            frm.Show()
        Else
            MessageBox.Show("ليس لديك الصلاحية الكافية لدخول هذه الشاشة")
        End If
    End Sub

    Private Sub tsmBarcode_Click_1(sender As Object, e As EventArgs) Handles tsmBarcode.Click
        If Perms.Contains(",37,") Then
            Dim frm As New frmBarcode
            frm.Show()
        Else
            MessageBox.Show("ليس لديك الصلاحية الكافية لدخول هذه الشاشة")
        End If
    End Sub

    Private Sub tsmiSettings_Click(sender As Object, e As EventArgs) Handles tsmiSettings.Click
        If Perms.Contains(",31,") Then
            Dim frm As New frmSettings
            frm.Show()
        Else
            MessageBox.Show("ليس لديك الصلاحية الكافية لدخول هذه الشاشة")
        End If
    End Sub

    Private Sub اعداداتالطباعةToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiPrintingSettings.Click
        If Perms.Contains(",32,") Then
            Dim frm As New frmPrinterSettings
            frm.Show()
        Else
            MessageBox.Show("ليس لديك الصلاحية الكافية لدخول هذه الشاشة")
        End If
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblUsername.Text = UserName
        lblClientName.Text = ClientName

        Dim stta As New DAL2TableAdapters.SettingsTableAdapter
        Dim sett As DAL2.SettingsDataTable = stta.GetData

        If sett.Rows.Count < 6 Then
            MessageBox.Show("New Settings are Missed In Db !! ")
        End If
        ' Setting 8 is added only when no row holds it. Fewer than six rows only warns above;
        ' loading continues.
        If sett.Select("ID = 8").Length = 0 Then
            stta.Insert(8, "اظهار قيمة الكاش و الشيكات بدل الفواتير  عند الادخال", True, 0)

        End If

        ' Everything below shares one Try. If any bitmap fails to load, neither timer nor the
        ' first route sync starts, and the error is dropped without a message.
        Try

            images.Add(New Bitmap(My.Resources.background1))
            images.Add(New Bitmap(My.Resources.background11))
            images.Add(New Bitmap(My.Resources.background2))
            images.Add(New Bitmap(My.Resources.background3))

            ' A Forms timer ticks on the UI thread, so its handler can set Panel2.BackgroundImage
            ' directly. 60000 ms is one minute.
            Dim PictureChangeTimer As New System.Windows.Forms.Timer()
            AddHandler PictureChangeTimer.Tick, AddressOf pictureChangeTimer_tick
            PictureChangeTimer.Interval = 60000

            Panel2.BackgroundImage = images(Index)
            PictureChangeTimer.Start()


            Dim GetMappedRouteTimer As New System.Windows.Forms.Timer()
            AddHandler GetMappedRouteTimer.Tick, AddressOf GetMappedRouteTimer_tick
            ' 60 * 60 * 6 * 1000 = 21,600,000 ms, which is six hours between syncs.
            GetMappedRouteTimer.Interval = 60 * 60 * 6 * 1000
            GetMappedRouteTimer.Start()

            ' The first sync runs off the UI thread, so a slow web call does not freeze the form.
            ' GetMappedRoutes touches no controls.
            Dim ThreadRoutes As New Thread(Sub() GetMappedRoutes())
            ThreadRoutes.Start()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Upserts each entry of the MappedCustomers array keyed by CustomerIDinClient. A matching row
    ''' is updated through the ID of its first match; otherwise a new row is inserted. Any failure
    ''' in the call, the parse or the loop ends the sync without notice, and rows already written
    ''' stay in place.
    ''' </summary>
    Private Sub GetMappedRoutes()
        Try


            Dim JsonResult As String = web.GetMappedCustomersRoutes(UserName, Password)
            Dim jsonOBJ = JObject.Parse(JsonResult)
            Dim RouteData As JArray = jsonOBJ.Item("MappedCustomers")
            Dim Routeta As New DAL2TableAdapters.CustomerRoutesTableAdapter
            Dim RouteTable As DAL2.CustomerRoutesDataTable
            For Each item As JObject In RouteData
                RouteTable = Routeta.GetDataBy_CustomerIDinClient(item("CustomerIDinClient"))
                If RouteTable.Rows.Count > 0 Then
                    ' If the update that includes RouteCode throws, the row is updated again
                    ' without it, so RouteID and CustomerIDinTp still change.
                    Try
                        Routeta.Update_RouteCode_By_ID(item("RouteID"), item("CustomerIDinTp"), item("RouteCode"), RouteTable(0).ID)
                    Catch ex As Exception
                        Routeta.UpdateBy_ID(item("RouteID"), item("CustomerIDinTp"), RouteTable(0).ID)
                    End Try

                Else
                    ' Insert uses the same fallback with an empty route code. A second failure
                    ' inside the Catch escapes to the outer Catch and skips the remaining items.
                    Try
                        Routeta.Insert(item("RouteID"), item("Name"), item("CustomerIDinTp"), item("CustomerIDinClient"), item("RouteCode"))
                    Catch ex As Exception
                        Routeta.Insert(item("RouteID"), item("Name"), item("CustomerIDinTp"), item("CustomerIDinClient"), "")
                    End Try

                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub GetMappedRouteTimer_tick(sender As Object, e As EventArgs)
        Try

            ' Each six-hour tick starts a fresh thread, so the timer itself never blocks the UI.
            Dim ThreadRoutes As New Thread(Sub() GetMappedRoutes())
            ThreadRoutes.Start()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub pictureChangeTimer_tick(sender As Object, e As EventArgs)
        Try
            ' With four images, Index steps 1, 2, 3; then 4 exceeds 3 and wraps to 0.
            Index += 1
            If Index > images.Count - 1 Then
                Index = 0
            End If
            Panel2.BackgroundImage = images(Index)
        Catch ex As Exception

        End Try
    End Sub

End Class
