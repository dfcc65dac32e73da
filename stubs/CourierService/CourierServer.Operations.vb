' Stand-in for the courier's SOAP web service wsAccess.asmx: the operations of the contract
' ws.wsAccessSoap, working on in-memory users, customers, manifests and manifest lines. Each
' returns the JSON text the desktop program parses.
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json.Linq

Partial Public Class CourierServer

    Private Const MsgLogin As String = "اسم المستخدم او كلمة المرور غير صحيحة"
    Private Const MsgNoManifest As String = "المانفيست غير موجود"
    Private Const MsgClosed As String = "المانفيست مغلق لا يمكن التعديل عليه"
    Private Const MsgNoLine As String = "الطرد غير موجود"

    Private ReadOnly Users As JArray
    Private ReadOnly Customers As JArray
    Private ReadOnly VersionText As String
    Private ReadOnly Manifests As New List(Of Manifest)
    Private ReadOnly Lines As New List(Of Line)
    Private NextManifestNo As Integer
    Private NextManifestID As Integer = 1
    Private NextLineID As Integer = 1

    Private Class Manifest
        Public ID, ManifestNo, ManifestStatusID As Integer
        Public UserName, Notes As String
        Public mDate As Date
    End Class

    ''' <summary>One package line. Notes maps ManifestDetailsNotesID to its amount (0 when it has none).</summary>
    Private Class Line
        Public ID, ManifestID, CustomerID, Pieces As Integer
        Public Barcode, CustomerNameInClient, CustomerIDInClient, SubCustomerName, Notes As String
        Public InvoiceNo(3) As String
        Public InvoiceAmount(3) As Double
        Public ChequeDate As Date?
        Public ReadOnly NoteValues As New SortedDictionary(Of Integer, Double)

        Public Function Amount(noteID As Integer) As Double
            Return If(NoteValues.ContainsKey(noteID), NoteValues(noteID), 0)
        End Function
    End Class

    ''' <summary>The line flags the client sends, their note id and the field holding the note's amount.</summary>
    Private Shared ReadOnly NoteFlags As (Flag As String, ID As Integer, AmountField As String)() = {
        ("IsRefrigerant", 1, ""), ("IsCheque", 2, "ChequeAmount"), ("IsStamp", 3, ""),
        ("IsExtraWeight", 4, "ExtraWeight"), ("IsCash", 5, "CashAmount"), ("IsFragile", 6, ""),
        ("IsCollecting", 8, "CollectingAmount"), ("IsRefund", 10, ""), ("IsOnline", 11, ""),
        ("IsStand", 13, ""), ("IsControlled", 14, "")}

    Private Shared ReadOnly Operations As String() = {
        "CheckLogin", "ChangePassword", "getCustomers", "GetNewManifestNo", "AddNewManifest", "GetManifests",
        "GetManifest_By_ID", "GetManifestDetails_By_ID", "Add_ManifestDetails", "Update_ManifestDetails",
        "Delete_ManifestDetails", "Update_Manifest", "CloseManifest", "GetBarcode",
        "GetManifestDetails_By_ID_ForPrint", "GetManifestDetails_By_ManifestID_ForPrint",
        "Add_Manifest_Fully", "GetMappedCustomersRoutes"}

    ''' <summary>Runs one operation; Nothing for an operation the contract does not have.</summary>
    Private Function Dispatch(op As String, a As Dictionary(Of String, String)) As String
        If Not Operations.Contains(op) Then Return Nothing
        Dim arg As Func(Of String, String) = Function(name) If(a.ContainsKey(name), a(name), "")
        Dim user = Users.Cast(Of JObject)().FirstOrDefault(
            Function(u) CStr(u("UserName")) = arg("Username") AndAlso CStr(u("Password")) = arg("Password"))
        If user Is Nothing Then Return Fail(MsgLogin)
        Dim userName = CStr(user("UserName"))
        Try
            Select Case op
                Case "CheckLogin"
                    Return Json(New With {.Result = Done("تم تسجيل الدخول بنجاح"), .ClientName = CStr(user("ClientName")), .Perms = CStr(user("Perms"))})
                Case "ChangePassword"
                    If arg("newPassword").Trim() = "" Then Return Fail("كلمة المرور الجديدة فارغة")
                    user("Password") = arg("newPassword")
                    Return Json(New With {.Result = Done("تم تغيير كلمة المرور بنجاح")})
                Case "getCustomers"
                    Return Json(New With {.Customers = Customers.Where(Function(c) IsLike(CStr(c("cName")), arg("Name")))})
                Case "GetNewManifestNo"
                    Return Json(New With {.ManifestNo = NextManifestNo, .mDate = DayText(Today)})
                Case "AddNewManifest"
                    Dim m = NewManifest(userName)
                    Return Json(New With {.Result = New With {.IsDone = True, .Msg = "تم انشاء المانفيست بنجاح", .ManifestID = m.ID, .ManifestNo = m.ManifestNo}})
                Case "GetManifests"
                    Return Json(New With {.Manifests = Manifests.Where(Function(x) x.UserName = userName).OrderByDescending(Function(x) x.ID).Select(AddressOf Header)})
                Case "GetManifestDetails_By_ID", "GetManifestDetails_By_ID_ForPrint", "Update_ManifestDetails", "Delete_ManifestDetails"
                    Return LineOperation(op, userName, user, arg)
                Case "GetBarcode"
                    Return Json(New With {.Result = New With {.Barcode = NextBarcode(user)}})
                Case "Add_Manifest_Fully"
                    Return AddManifestFully(userName, arg("Str"))
                Case "GetMappedCustomersRoutes"
                    Return Json(New With {.MappedCustomers = If(user("Routes"), New JArray())})
                Case Else
                    Return ManifestOperation(op, userName, user, arg)
            End Select
        Catch ex As Exception
            Return Fail("البيانات المرسلة غير صحيحة: " & ex.Message)
        End Try
    End Function

    ''' <summary>The operations that name a manifest: by ManifestID, or inside Str.</summary>
    Private Function ManifestOperation(op As String, userName As String, user As JObject, arg As Func(Of String, String)) As String
        Dim d As JObject = Nothing
        Dim id As String
        If op = "Add_ManifestDetails" Then
            d = CType(JObject.Parse(arg("Str"))("ManifestDetails"), JObject)
            id = Txt(d("ManifestID"), "")
        ElseIf op = "Update_Manifest" Then
            d = CType(JObject.Parse(arg("Str"))("Manifest"), JObject)
            id = Txt(d("ID"), "")
        Else
            id = arg("ManifestID")
        End If
        Dim m = Manifests.FirstOrDefault(Function(x) x.ID.ToString() = id.Trim() AndAlso x.UserName = userName)
        If m Is Nothing Then Return Fail(MsgNoManifest)
        Dim list = Lines.Where(Function(l) l.ManifestID = m.ID).ToList()
        Select Case op
            Case "GetManifest_By_ID"
                Dim o = JObject.FromObject(Header(m))
                o("ManifestDetailsList") = JArray.FromObject(list.Select(AddressOf GridRow))
                Return o.ToString(Newtonsoft.Json.Formatting.None)
            Case "GetManifestDetails_By_ManifestID_ForPrint"
                Return Json(New With {.ManifestDetailsList = list.Select(Function(l) PrintRow(l, user))})
        End Select
        If m.ManifestStatusID = 2 Then Return Fail(MsgClosed)
        Select Case op
            Case "Add_ManifestDetails"
                Dim l = ReadLine(d)
                Dim problem = CheckLine(l, 0)
                If problem IsNot Nothing Then Return Fail(problem)
                l.ManifestID = m.ID
                l.ID = NextLineID
                NextLineID += 1
                Lines.Add(l)
                Return Json(New With {.Result = New With {.IsDone = True, .Msg = "تمت الاضافة بنجاح", .ID = l.ID}})
            Case "Update_Manifest"
                m.Notes = Txt(d("Notes"), "")
                Return Json(New With {.Result = Done("تم تعديل المانفيست بنجاح")})
            Case Else ' CloseManifest
                m.ManifestStatusID = 2
                Return Json(New With {.Result = Done("تم اغلاق المانفيست بنجاح")})
        End Select
    End Function

    ''' <summary>The operations that name one line: by ManifestDetailsID, or by ID inside Str.</summary>
    Private Function LineOperation(op As String, userName As String, user As JObject, arg As Func(Of String, String)) As String
        Dim d As JObject = Nothing
        Dim id As String
        If op = "Update_ManifestDetails" Then
            d = CType(JObject.Parse(arg("Str"))("ManifestDetails"), JObject)
            id = Txt(d("ID"), "")
        Else
            id = arg("ManifestDetailsID")
        End If
        Dim old = Lines.FirstOrDefault(Function(x) x.ID.ToString() = id.Trim() AndAlso OwnerOf(x).UserName = userName)
        If old Is Nothing Then Return Fail(MsgNoLine)
        Select Case op
            Case "GetManifestDetails_By_ID"
                Return Json(New With {.ManifestDetail = Detail(old)})
            Case "GetManifestDetails_By_ID_ForPrint"
                Return Json(New With {.ManifestDetails = PrintRow(old, user)})
        End Select
        If OwnerOf(old).ManifestStatusID = 2 Then Return Fail(MsgClosed)
        If op = "Delete_ManifestDetails" Then
            Lines.Remove(old)
            Return Json(New With {.Result = Done("تم الحذف بنجاح")})
        End If
        Dim l = ReadLine(d)
        Dim problem = CheckLine(l, old.ID)
        If problem IsNot Nothing Then Return Fail(problem)
        l.ID = old.ID
        l.ManifestID = old.ManifestID
        Lines(Lines.IndexOf(old)) = l
        Return Json(New With {.Result = Done("تم التعديل بنجاح")})
    End Function

    ''' <summary>Creates a closed manifest holding all the packages, or nothing when any is refused.</summary>
    Private Function AddManifestFully(userName As String, str As String) As String
        Dim packages = TryCast(JObject.Parse(str)("Packages"), JArray)
        If packages Is Nothing OrElse packages.Count = 0 Then Return Fail("لا يوجد طرود للتصدير")
        Dim added As New List(Of Line)
        For Each p As JObject In packages
            Dim l = ReadLine(p)
            Dim problem = CheckLine(l, 0)
            If problem IsNot Nothing Then Return Fail(problem)
            added.Add(l)
        Next
        Dim m = NewManifest(userName)
        m.ManifestStatusID = 2
        For Each l In added
            l.ManifestID = m.ID
            l.ID = NextLineID
            NextLineID += 1
            Lines.Add(l)
        Next
        Return Json(New With {.Result = New With {.IsDone = True, .ManifestNo = m.ManifestNo, .Msg = "تم تصدير المانفيست بنجاح"}})
    End Function

    Private Function NewManifest(userName As String) As Manifest
        Dim m As New Manifest With {.ID = NextManifestID, .ManifestNo = NextManifestNo, .UserName = userName,
                                    .mDate = Today, .ManifestStatusID = 1, .Notes = ""}
        NextManifestID += 1
        NextManifestNo += 1
        Manifests.Add(m)
        Return m
    End Function

    Private Function OwnerOf(l As Line) As Manifest
        Return Manifests.First(Function(m) m.ID = l.ManifestID)
    End Function

    ''' <summary>The user's next barcode: its first barcode, or one past the highest of its lines; "-1" when it has none.</summary>
    Private Function NextBarcode(user As JObject) As String
        Dim nextNo As Long
        If Not Long.TryParse(Txt(user("FirstBarcode"), ""), nextNo) OrElse nextNo <= 0 Then Return "-1"
        For Each l In Lines.Where(Function(x) OwnerOf(x).UserName = CStr(user("UserName")))
            Dim b As Long
            If Long.TryParse(l.Barcode, b) AndAlso b >= nextNo Then nextNo = b + 1
        Next
        Return nextNo.ToString()
    End Function

    ''' <summary>SQL LIKE: % any run, _ one character, case-insensitive.</summary>
    Private Shared Function IsLike(text As String, pattern As String) As Boolean
        Dim rx = "^" & String.Concat(pattern.Select(Function(c) If(c = "%"c, ".*", If(c = "_"c, ".", Regex.Escape(c))))) & "$"
        Return Regex.IsMatch(If(text, ""), rx, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    End Function

    Private Function CustomerName(id As Integer) As String
        Dim c = Customers.FirstOrDefault(Function(x) CInt(x("ID")) = id)
        Return If(c Is Nothing, "", CStr(c("cName")))
    End Function

    ''' <summary>Reads a line as addmanifestdetails / btnExport_Click serialize it.</summary>
    Private Shared Function ReadLine(d As JObject) As Line
        Dim l As New Line With {
            .Barcode = Txt(d("Barcode"), "").Trim(),
            .CustomerID = CInt(Num(d("CustomerID"))),
            .Pieces = CInt(Num(d("Pieces"))),
            .CustomerNameInClient = Txt(d("CustomerNameInClient"), ""),
            .CustomerIDInClient = Txt(d("CustomerIDInClient"), ""),
            .SubCustomerName = Txt(d("SubCustomerName"), ""),
            .Notes = Txt(d("Notes"), "")}
        For i = 0 To 3
            Dim no = If(i = 0, "InvoiceNo", "InvoiceNo" & (i + 1))
            l.InvoiceNo(i) = Txt(d(no), If(i = 0, "", "0"))
            l.InvoiceAmount(i) = Num(d(If(i = 0, "InvoiceAmount", no & "Amount")))
        Next
        For Each f In NoteFlags
            If Flag(d(f.Flag)) Then l.NoteValues(f.ID) = If(f.AmountField = "", 0, Num(d(f.AmountField)))
        Next
        If l.NoteValues.ContainsKey(2) Then l.ChequeDate = DateOf(d("ChequeDate"))
        Return l
    End Function

    ''' <summary>Why a line cannot be stored, or Nothing. selfID is the line being updated (0 when adding).</summary>
    Private Function CheckLine(l As Line, selfID As Integer) As String
        If l.Barcode = "" OrElse l.Barcode = "-1" Then Return "الباركود غير صحيح"
        If Lines.Any(Function(x) x.Barcode = l.Barcode AndAlso x.ID <> selfID) Then Return "الباركود مستخدم مسبقاً: " & l.Barcode
        If Not Customers.Any(Function(c) CInt(c("ID")) = l.CustomerID) Then Return "رقم الزبون غير صحيح"
        Return Nothing
    End Function

    ''' <summary>The header; Packages counts its lines and Pieces sums their pieces, as the screen only shows them.</summary>
    Private Function Header(m As Manifest) As Object
        Dim list = Lines.Where(Function(l) l.ManifestID = m.ID).ToList()
        Return New With {.ID = m.ID, .ManifestNo = m.ManifestNo, .mDate = DayText(m.mDate), .ManifestStatusID = m.ManifestStatusID,
                         .Packages = list.Count, .Pieces = list.Sum(Function(l) l.Pieces), .Notes = m.Notes}
    End Function

    ''' <summary>A row of the manifest grid (frmManifestEntry's DataPropertyNames).</summary>
    Private Function GridRow(l As Line) As Object
        Return New With {.ID = l.ID, .IsReceived = False, .Barcode = l.Barcode,
                         .CustomerNameInClient = If(l.CustomerNameInClient <> "", l.CustomerNameInClient, CustomerName(l.CustomerID)),
                         .Pieces = l.Pieces, .InvoiceNo = l.InvoiceNo(0), .InvoiceAmount = l.InvoiceAmount(0),
                         .InvoiceNo2 = l.InvoiceNo(1), .InvoiceNo3 = l.InvoiceNo(2), .InvoiceNo4 = l.InvoiceNo(3),
                         .CashAmount = l.Amount(5), .ChequeAmount = l.Amount(2)}
    End Function

    ''' <summary>One line for the editor (dgvPackages_CellContentClick).</summary>
    Private Function Detail(l As Line) As Object
        Return New With {.ID = l.ID, .Barcode = l.Barcode, .Pieces = l.Pieces, .CustomerID = l.CustomerID,
                         .CustomerName = CustomerName(l.CustomerID), .CustomerNameInClient = l.CustomerNameInClient,
                         .CustomerIDInClient = l.CustomerIDInClient, .SubCustomerName = l.SubCustomerName,
                         .InvoiceNo = l.InvoiceNo(0), .InvoiceNo2 = l.InvoiceNo(1), .InvoiceNo3 = l.InvoiceNo(2), .InvoiceNo4 = l.InvoiceNo(3),
                         .InvoiceAmount = l.InvoiceAmount(0), .InvoiceAmount2 = l.InvoiceAmount(1),
                         .InvoiceAmount3 = l.InvoiceAmount(2), .InvoiceAmount4 = l.InvoiceAmount(3), .Notes = l.Notes,
                         .ChequeDate = If(l.ChequeDate.HasValue, l.ChequeDate.Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), ""),
                         .ManifestNotes = l.NoteValues.Select(Function(n) New With {.ManifestDetailsNotesID = n.Key, .nValue = n.Value})}
    End Function

    ''' <summary>One line for the label and manifest print views.</summary>
    Private Function PrintRow(l As Line, user As JObject) As Object
        Dim pay As New List(Of String)
        If l.NoteValues.ContainsKey(5) Then pay.Add("كاش:" & NumText(l.Amount(5)))
        If l.NoteValues.ContainsKey(2) Then pay.Add("شيك:" & NumText(l.Amount(2)) & If(l.ChequeDate.HasValue, " - " & DayText(l.ChequeDate.Value), ""))
        If l.NoteValues.ContainsKey(8) Then pay.Add("تحصيل:" & NumText(l.Amount(8)))
        Return New With {.ID = l.ID, .BarcodeNo = l.Barcode, .PackagePeices = l.Pieces, .PackageInvoice = "فاتورة:",
                         .InvoiceNo = l.InvoiceNo(0), .CustomerIDInClient = l.CustomerIDInClient,
                         .CustomerName = If(l.CustomerID = 1, "", CustomerName(l.CustomerID)),
                         .CustomerNameInClient = l.CustomerNameInClient, .PackageNotes = String.Join(" ", pay), .Notes = l.Notes,
                         .IsControlled = l.NoteValues.ContainsKey(14).ToString(), .CourierName = CStr(user("CourierName")),
                         .InvoiceAmount = l.InvoiceAmount(0), .CashAmount = l.Amount(5),
                         .InvoiceNo2 = l.InvoiceNo(1), .InvoiceNo3 = l.InvoiceNo(2), .InvoiceNo4 = l.InvoiceNo(3),
                         .InvoiceAmount2 = l.InvoiceAmount(1), .InvoiceAmount3 = l.InvoiceAmount(2), .InvoiceAmount4 = l.InvoiceAmount(3)}
    End Function

End Class
