Imports System.Configuration
Imports System.IO
Imports Mono.Data.Sqlite

Namespace DAL2TableAdapters

    ''' <summary>
    ''' Opens the local SQLite database whose file the LocalDatabase setting of App.config names. A
    ''' missing file is created from Schema.sql beside the program. Values go in as parameters, in
    ''' the order of the ? marks of the SQL; Nothing is stored as NULL.
    ''' </summary>
    Friend Module LocalDb
        ''' <summary>
        ''' Every Open call shares this lock, so one thread at a time checks for the file and
        ''' creates it. Without it, two first calls made together could both find the file missing
        ''' and both run the schema script.
        ''' </summary>
        Private ReadOnly CreateLock As New Object

        ''' <summary>
        ''' The connection it returns is already open, and the caller owns it and must dispose it,
        ''' as Fill and Execute do with Using. Each call opens a new connection, so separate calls
        ''' share no transaction.
        ''' </summary>
        Private Function Open() As SqliteConnection
            ' A relative path resolves against the working directory. If the setting is absent,
            ' file is Nothing: File.Exists returns False and GetFullPath throws
            ' ArgumentNullException.
            Dim file As String = ConfigurationManager.AppSettings("LocalDatabase")
            SyncLock CreateLock
                If Not IO.File.Exists(file) Then
                    ' Creates any missing folders on the path so the database file can be made
                    ' there. Folders that already exist are left as they are.
                    Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(file)))
                    ' Schema.sql is read from the program's folder, not the working directory, so
                    ' it is found wherever the program is started from. If it is absent,
                    ' ReadAllText throws FileNotFoundException.
                    Dim schema As String = IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema.sql"))
                    ' The whole script runs as one command on its own connection, and that
                    ' connection is disposed before the lock is released.
                    Using con As New SqliteConnection("Data Source=" & file), cmd As New SqliteCommand(schema, con)
                        con.Open()
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            End SyncLock
            ' This connection is opened outside the lock, so only creation is serialized and
            ' ordinary opens can run at the same time.
            Dim connection As New SqliteConnection("Data Source=" & file)
            connection.Open()
            Return connection
        End Function

        ''' <summary>
        ''' The parameters have no names, so each value binds to the ? at its place. Values must
        ''' come in the SQL's order, and their count must equal the number of marks. A Date? with no
        ''' value boxes to Nothing, becomes DBNull.Value, and is stored as NULL.
        ''' </summary>
        Private Function NewCommand(con As SqliteConnection, sql As String, values() As Object) As SqliteCommand
            Dim cmd As New SqliteCommand(sql, con)
            For Each value As Object In values
                cmd.Parameters.Add(New SqliteParameter With {.Value = If(value, DBNull.Value)})
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Loads the query's rows into table and returns that same table, so callers write Return
        ''' Fill(New X, …). The reader, command and connection are disposed in reverse order once
        ''' Load has read everything.
        ''' </summary>
        Function Fill(Of T As DataTable)(table As T, sql As String, ParamArray values() As Object) As T
            Using con = Open(), cmd = NewCommand(con, sql, values), reader = cmd.ExecuteReader()
                table.Load(reader)
            End Using
            Return table
        End Function

        ''' <summary>
        ''' Returns ExecuteNonQuery's count of changed rows, for example 0 when an UPDATE's WHERE
        ''' matched nothing.
        ''' </summary>
        Function Execute(sql As String, ParamArray values() As Object) As Integer
            Using con = Open(), cmd = NewCommand(con, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function
    End Module

    Public Class InvoicesTableAdapter
        ''' <summary>
        ''' Returns every row with this number, exported or not, or an empty table when there is
        ''' none.
        ''' </summary>
        Public Function GetDataBy_InvoiceNo(InvoiceNo As Integer) As DAL2.InvoicesDataTable
            Return Fill(New DAL2.InvoicesDataTable, "SELECT * FROM Invoices WHERE InvoiceNo = ?", InvoiceNo)
        End Function

        ''' <summary>
        ''' The lines this user entered and has not exported yet, in the order of the grid.
        ''' </summary>
        Public Function GetDataBy_ClientID(ClientID As String) As DAL2.InvoicesDataTable
            ' OrderNo sorts the lines, and ID orders lines that share an OrderNo. The IsExported =
            ' 0 filter, like UpdateOrderNo's IsExported = 1, relies on the flag being stored as 0
            ' or 1.
            Return Fill(New DAL2.InvoicesDataTable, "SELECT * FROM Invoices WHERE ClientID = ? AND IsExported = 0 ORDER BY OrderNo, ID", ClientID)
        End Function

        Public Function GetDataBy_InvoiceNo_CustomerID(InvoiceNo As String, CustomerID As String, IsExported As Boolean) As DAL2.InvoicesDataTable
            ' IsExported is bound as a parameter, so the same query finds either exported or
            ' unexported lines.
            Return Fill(New DAL2.InvoicesDataTable, "SELECT * FROM Invoices WHERE InvoiceNo = ? AND CustomerID = ? AND IsExported = ?", InvoiceNo, CustomerID, IsExported)
        End Function

        Public Function Insert(InvoiceNo As Integer, CustomerName As String, CustomerID As Integer, InvoiceDate As Date, Cash As Boolean, CashVal As Decimal, Cheque As Boolean,
                               ChequeVAl As Decimal, ChequeDate As Date?, InvoiceTotal As Decimal, Collecting As Boolean, CollectingVal As Decimal, Pieces As Integer,
                               Barcode As String, Stand As Boolean, Receipt As Boolean, Refrigerant As Boolean, IsExported As Boolean, EntryDate As Date, IsControled As Boolean,
                               Stamp As Boolean, Online As Boolean, Notes As String, InvoiceNo2 As Integer, InvoiceTotal2 As Decimal,
                               InvoiceNo3 As Integer, InvoiceTotal3 As Decimal, InvoiceNo4 As Integer, InvoiceTotal4 As Decimal, IsFragile As Boolean, IsExtraWeight As Boolean, ExtraWeight As Decimal, IsRefund As Boolean, ClientID As Integer, SubCustomer As String, OrderNo As Integer) As Integer
            ' ID is left out of the column list. The arguments bind by position, so they must keep
            ' the order of the column list, with ClientID, SubCustomer and OrderNo last.
            Return Execute("INSERT INTO Invoices (InvoiceNo, CustomerName, CustomerID, InvoiceDate, Cash, CashVal, Cheque, ChequeVAl, ChequeDate, InvoiceTotal, Collecting, CollectingVal, Pieces, " &
                           "Barcode, Stand, Receipt, Refrigerant, IsExported, EntryDate, IsControled, Stamp, Online, Notes, InvoiceNo2, InvoiceTotal2, InvoiceNo3, InvoiceTotal3, InvoiceNo4, InvoiceTotal4, " &
                           "IsFragile, IsExtraWeight, ExtraWeight, IsRefund, ClientID, SubCustomer, OrderNo) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                           InvoiceNo, CustomerName, CustomerID, InvoiceDate, Cash, CashVal, Cheque, ChequeVAl, ChequeDate, InvoiceTotal, Collecting, CollectingVal, Pieces,
                           Barcode, Stand, Receipt, Refrigerant, IsExported, EntryDate, IsControled, Stamp, Online, Notes, InvoiceNo2, InvoiceTotal2, InvoiceNo3, InvoiceTotal3, InvoiceNo4, InvoiceTotal4,
                           IsFragile, IsExtraWeight, ExtraWeight, IsRefund, ClientID, SubCustomer, OrderNo)
        End Function

        Public Function Update_By_InvoiceNo(CustomerName As String, CustomerID As Integer, InvoiceDate As Date, Cash As Boolean, CashVal As Decimal, Cheque As Boolean,
                                            ChequeVAl As Decimal, ChequeDate As Date?, InvoiceTotal As Decimal, Collecting As Boolean, CollectingVal As Decimal, Pieces As Integer,
                                            Barcode As String, Stand As Boolean, Receipt As Boolean, Refrigerant As Boolean, IsExported As Boolean, EntryDate As Date,
                                            IsControled As Boolean, Stamp As Boolean, Online As Boolean, Notes As String, InvoiceNo2 As Integer, InvoiceTotal2 As Decimal, InvoiceNo3 As Integer, InvoiceTotal3 As Decimal,
                                            InvoiceNo4 As Integer, InvoiceTotal4 As Decimal, ClientID As Integer, IsFragile As Boolean, IsExtraWeight As Boolean, ExtraWeight As Decimal, IsRefund As Boolean, SubCustomer As String, OrderNo As Integer, Original_InvoiceNo As Integer) As Integer
            ' Sets every column except ID and InvoiceNo on all rows whose InvoiceNo equals
            ' Original_InvoiceNo. Here ClientID comes after InvoiceTotal4, not after IsRefund as
            ' in Insert, so the arguments must follow this method's own order.
            Return Execute("UPDATE Invoices SET CustomerName = ?, CustomerID = ?, InvoiceDate = ?, Cash = ?, CashVal = ?, Cheque = ?, ChequeVAl = ?, ChequeDate = ?, InvoiceTotal = ?, Collecting = ?, " &
                           "CollectingVal = ?, Pieces = ?, Barcode = ?, Stand = ?, Receipt = ?, Refrigerant = ?, IsExported = ?, EntryDate = ?, IsControled = ?, Stamp = ?, Online = ?, Notes = ?, " &
                           "InvoiceNo2 = ?, InvoiceTotal2 = ?, InvoiceNo3 = ?, InvoiceTotal3 = ?, InvoiceNo4 = ?, InvoiceTotal4 = ?, ClientID = ?, IsFragile = ?, IsExtraWeight = ?, ExtraWeight = ?, IsRefund = ?, SubCustomer = ?, OrderNo = ? WHERE InvoiceNo = ?",
                           CustomerName, CustomerID, InvoiceDate, Cash, CashVal, Cheque, ChequeVAl, ChequeDate, InvoiceTotal, Collecting,
                           CollectingVal, Pieces, Barcode, Stand, Receipt, Refrigerant, IsExported, EntryDate, IsControled, Stamp, Online, Notes,
                           InvoiceNo2, InvoiceTotal2, InvoiceNo3, InvoiceTotal3, InvoiceNo4, InvoiceTotal4, ClientID, IsFragile, IsExtraWeight, ExtraWeight, IsRefund, SubCustomer, OrderNo, Original_InvoiceNo)
        End Function

        Public Function Update_ClientID_InvoiceNo(ClientID As Integer, InvoiceNo As Integer) As Integer
            ' Reassigns every row that has this InvoiceNo.
            Return Execute("UPDATE Invoices SET ClientID = ? WHERE InvoiceNo = ?", ClientID, InvoiceNo)
        End Function

        Public Function Update_IsExported_By_InvoiceNo(IsExported As Boolean, InvoiceNo As Integer) As Integer
            Return Execute("UPDATE Invoices SET IsExported = ? WHERE InvoiceNo = ?", IsExported, InvoiceNo)
        End Function

        Public Function UpdateALL_ClientID_By_ClientID(ClientID As Integer, Original_ClientID As Integer) As Integer
            ' Moves all lines of one ClientID to another, exported lines included.
            Return Execute("UPDATE Invoices SET ClientID = ? WHERE ClientID = ?", ClientID, Original_ClientID)
        End Function

        ''' <summary>
        ''' Exported lines leave the grid, so their serial no longer orders anything.
        ''' </summary>
        Public Function UpdateOrderNo(OrderNo As Integer) As Integer
            ' Gives every exported line the same OrderNo, while unexported lines keep theirs.
            Return Execute("UPDATE Invoices SET OrderNo = ? WHERE IsExported = 1", OrderNo)
        End Function
    End Class

    Public Class SettingsTableAdapter
        Public Function GetData() As DAL2.SettingsDataTable
            Return Fill(New DAL2.SettingsDataTable, "SELECT * FROM Settings ORDER BY ID")
        End Function

        Public Function GetDataBy_ID(ID As Integer) As DAL2.SettingsDataTable
            ' Returns an empty table when no row has this ID.
            Return Fill(New DAL2.SettingsDataTable, "SELECT * FROM Settings WHERE ID = ?", ID)
        End Function

        Public Function Insert(ID As Integer, sName As String, sValue As Boolean, nValue As Integer) As Integer
            ' The caller supplies ID, which GetDataBy_ID and UpdateByID later look up.
            Return Execute("INSERT INTO Settings (ID, sName, sValue, nValue) VALUES (?, ?, ?, ?)", ID, sName, sValue, nValue)
        End Function

        Public Function UpdateByID(sValue As Boolean, ID As Integer) As Integer
            ' Writes sValue only, so sName and nValue keep their inserted values.
            Return Execute("UPDATE Settings SET sValue = ? WHERE ID = ?", sValue, ID)
        End Function
    End Class

    Public Class PrinterSettingsTableAdapter
        Public Function GetData() As DAL2.PrinterSettingsDataTable
            Return Fill(New DAL2.PrinterSettingsDataTable, "SELECT * FROM PrinterSettings ORDER BY ID")
        End Function

        Public Function UpdateByID(pValue As String, ID As Integer) As Integer
            ' A pValue of Nothing is stored as NULL, which IspValueNull then reports.
            Return Execute("UPDATE PrinterSettings SET pValue = ? WHERE ID = ?", pValue, ID)
        End Function
    End Class

    Public Class BarcodesTableAdapter
        Public Function GetDataBy_UserID(UserID As Integer) As DAL2.BarcodesDataTable
            Return Fill(New DAL2.BarcodesDataTable, "SELECT * FROM Barcodes WHERE UserID = ?", UserID)
        End Function

        Public Function UpdateBy_UserID(CurrentBarcode As String, UserID As Integer) As Integer
            ' Returns 0 and inserts nothing when the user has no row.
            Return Execute("UPDATE Barcodes SET CurrentBarcode = ? WHERE UserID = ?", CurrentBarcode, UserID)
        End Function
    End Class

    Public Class CustomersTableAdapter
        Public Function GetDataBy_ID(ID As String) As DAL2.CustomersDataTable
            Return Fill(New DAL2.CustomersDataTable, "SELECT * FROM Customers WHERE ID = ?", ID)
        End Function

        ''' <summary>
        ''' Name is a LIKE pattern, such as "%ali%".
        ''' </summary>
        Public Function GetDataBy_Name(Name As String) As DAL2.CustomersDataTable
            ' Without % or _ the pattern must match the whole name. SQLite's LIKE ignores case for
            ' ASCII letters only.
            Return Fill(New DAL2.CustomersDataTable, "SELECT * FROM Customers WHERE cName LIKE ? ORDER BY ID", Name)
        End Function
    End Class

    Public Class CustomerRoutesTableAdapter
        Public Function GetDataBy_CustomerIDinClient(CustomerIDinClient As String) As DAL2.CustomerRoutesDataTable
            Return Fill(New DAL2.CustomerRoutesDataTable, "SELECT * FROM CustomerRoutes WHERE CustomerIDinClient = ? ORDER BY ID", CustomerIDinClient)
        End Function

        Public Function Insert(RouteID As Integer, Name As String, CustomerIDinTp As Integer, CustomerIDinClient As Integer, RouteCode As String) As Integer
            ' ID is not in the column list. A RouteCode of Nothing is stored as NULL.
            Return Execute("INSERT INTO CustomerRoutes (RouteID, Name, CustomerIDinTp, CustomerIDinClient, RouteCode) VALUES (?, ?, ?, ?, ?)", RouteID, Name, CustomerIDinTp, CustomerIDinClient, RouteCode)
        End Function

        Public Function UpdateBy_ID(RouteID As Integer, CustomerIDinTp As Integer, ID As Integer) As Integer
            ' Leaves RouteCode and Name unchanged, while Update_RouteCode_By_ID also sets
            ' RouteCode.
            Return Execute("UPDATE CustomerRoutes SET RouteID = ?, CustomerIDinTp = ? WHERE ID = ?", RouteID, CustomerIDinTp, ID)
        End Function

        Public Function Update_RouteCode_By_ID(RouteID As Integer, CustomerIDinTp As Integer, RouteCode As String, ID As Integer) As Integer
            Return Execute("UPDATE CustomerRoutes SET RouteID = ?, CustomerIDinTp = ?, RouteCode = ? WHERE ID = ?", RouteID, CustomerIDinTp, RouteCode, ID)
        End Function
    End Class

End Namespace
