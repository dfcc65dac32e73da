''' <summary>
''' The local database as part 002's screens reach it. Queries that a DAL2 table adapter already
''' has go through that adapter; the rest are written here over the same database.
''' </summary>
Public Class LocalDatabase

    ''' <summary>
    ''' Each method here builds a new table adapter for its one call, so no adapter or connection
    ''' state carries from one call to the next.
    ''' </summary>
    Public Function GetAllSettings() As DataTable
        Return New SettingsTableAdapter().GetData()
    End Function

    Public Function GetAllSettingsOrdered() As DataTable
        Return New SettingsTableAdapter().GetData()
    End Function

    Public Sub InsertSetting(id As Integer, name As String, value As Boolean, nValue As Integer)
        ' Call is needed because a Visual Basic statement cannot start with New, so this is how a
        ' method runs on an instance that is created and dropped in one line.
        Call New SettingsTableAdapter().Insert(id, name, value, nValue)
    End Sub

    Public Sub UpdateSetting(id As Integer, value As Boolean)
        ' The adapter takes the new value first and the row ID last, the reverse of this method's
        ' parameters.
        Call New SettingsTableAdapter().UpdateByID(value, id)
    End Sub

    Public Function GetPrinterSettings() As DataTable
        Return New PrinterSettingsTableAdapter().GetData()
    End Function

    Public Sub UpdatePrinterSetting(id As Integer, value As String)
        Call New PrinterSettingsTableAdapter().UpdateByID(value, id)
    End Sub

    Public Function GetBarcodesByUserID(userId As Integer) As DataTable
        Return New BarcodesTableAdapter().GetDataBy_UserID(userId)
    End Function

    Public Sub InsertBarcode(barcode As String, userId As Integer)
        ' The values are passed in the order of the column list (UserID, then CurrentBarcode), the
        ' reverse of this method's parameters.
        Execute("INSERT INTO Barcodes (UserID, CurrentBarcode) VALUES (?, ?)", userId, barcode)
    End Sub

    Public Sub UpdateBarcode(userId As Integer, barcode As String)
        Call New BarcodesTableAdapter().UpdateBy_UserID(barcode, userId)
    End Sub

    Public Function CustomerExists(id As String) As Boolean
        ' Runs the full by-ID query and is True for one or more returned rows.
        Return GetCustomerByID(id).Rows.Count > 0
    End Function

    Public Function GetCustomerByID(id As String) As DataTable
        Return New CustomersTableAdapter().GetDataBy_ID(id)
    End Function

    ''' <summary>
    ''' A customer number of 0 or more picks that customer; -1 filters by the name pattern.
    ''' </summary>
    Public Function GetCustomersFiltered(customerNo As Integer, namePattern As String) As DataTable
        ' Any negative number, not only -1, falls through to the name filter. For example, 42
        ' looks up customer "42", 0 looks up "0", and -5 searches by namePattern.
        If customerNo >= 0 Then Return GetCustomerByID(customerNo.ToString())
        Return New CustomersTableAdapter().GetDataBy_Name(namePattern)
    End Function

    Public Sub InsertCustomer(id As String, name As String, address As String)
        Execute("INSERT INTO Customers (ID, cName, cAddress) VALUES (?, ?, ?)", id, name, address)
    End Sub

    Public Sub DeleteCustomer(id As String)
        Execute("DELETE FROM Customers WHERE ID = ?", id)
    End Sub

    ''' <summary>
    ''' The ID of the first route row of this client customer, or 0 when it has none.
    ''' </summary>
    Public Function GetCustomerRouteIdByCustomerIDinClient(customerIdInClient As Integer) As Integer
        ' The adapter query takes the client customer ID as text, so the number is converted
        ' first.
        Dim routes = New CustomerRoutesTableAdapter().GetDataBy_CustomerIDinClient(customerIdInClient.ToString())
        ' With two matching rows, the ID of the first row as the query returns it is used.
        Return If(routes.Rows.Count > 0, routes(0).ID, 0)
    End Function

    Public Sub InsertCustomerRoute(routeId As Integer, name As String, customerIdInTp As Integer, customerIdInClient As Integer, routeCode As String)
        Call New CustomerRoutesTableAdapter().Insert(routeId, name, customerIdInTp, customerIdInClient, routeCode)
    End Sub

    Public Sub UpdateCustomerRouteById(id As Integer, routeId As Integer, customerIdInTp As Integer, routeCode As String)
        ' Unlike UpdateCustomerRouteNoCodeById, this passes a route code. Here the row ID also
        ' goes last.
        Call New CustomerRoutesTableAdapter().Update_RouteCode_By_ID(routeId, customerIdInTp, routeCode, id)
    End Sub

    Public Sub UpdateCustomerRouteNoCodeById(id As Integer, routeId As Integer, customerIdInTp As Integer)
        Call New CustomerRoutesTableAdapter().UpdateBy_ID(routeId, customerIdInTp, id)
    End Sub

End Class
