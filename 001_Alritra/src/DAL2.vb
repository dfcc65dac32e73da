Imports System.Reflection

''' <summary>
''' The typed DataSet of the local database: one typed table and row class per table, filled by
''' the table adapters in DAL2TableAdapters. The rows' typed properties throw on a null column,
''' so the IsXNull functions are the way to test one first.
''' </summary>
Public Class DAL2
    Inherits DataSet

    ''' <summary>
    ''' Columns come as name and type pairs. Rows are made as TRow, so the table can be indexed
    ''' and enumerated as typed rows and bound to a grid.
    ''' </summary>
    Public Class TypedTable(Of TRow As DataRow)
        Inherits DataTable

        ''' <summary>
        ''' columns is read in pairs, name then Type: i runs 0, 2, 4, …, so the Settings table's
        ''' eight arguments give four columns. The count must be even, since an odd count makes
        ''' columns(i + 1) run past the end. A second item that is not a Type fails the cast, and a
        ''' repeated name makes Columns.Add throw DuplicateNameException. Each column is added with
        ''' its defaults, so it allows DBNull and holds DBNull in a new row.
        ''' </summary>
        Public Sub New(name As String, ParamArray columns() As Object)
            MyBase.New(name)
            For i As Integer = 0 To columns.Length - 1 Step 2
                Me.Columns.Add(CStr(columns(i)), CType(columns(i + 1), Type))
            Next
        End Sub

        ''' <summary>
        ''' index is a position in Rows, from 0 to Rows.Count - 1, and Rows(index) throws outside
        ''' that range. The cast to TRow holds because this table builds its rows through
        ''' NewRowFromBuilder, which makes them as TRow.
        ''' </summary>
        Default Public ReadOnly Property Item(index As Integer) As TRow
            Get
                Return CType(Rows(index), TRow)
            End Get
        End Property

        ''' <summary>
        ''' Tells DataTable that this table's row class is TRow, the same class NewRowFromBuilder
        ''' builds.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(TRow)
        End Function

        ''' <summary>
        ''' DataTable calls this for each row it makes, from NewRow and from Load alike. TRow's
        ''' constructor that takes a DataRowBuilder is Friend, so it is found with
        ''' BindingFlags.NonPublic. A row class without such a constructor makes CreateInstance
        ''' throw MissingMethodException.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return CType(Activator.CreateInstance(GetType(TRow), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {builder}, Nothing), DataRow)
        End Function
    End Class

    ''' <summary>
    ''' ClientID and OrderNo have columns here but no property on InvoicesRow, so they are read
    ''' through the indexer, as row("OrderNo").
    ''' </summary>
    Public Class InvoicesDataTable
        Inherits TypedTable(Of InvoicesRow)

        Public Sub New()
            ' These are the Invoices columns that the adapters' SELECT * queries read, and
            ' DataTable.Load matches the reader's columns to them by name. A rename here must also
            ' be made in every SQL string of InvoicesTableAdapter.
            MyBase.New("Invoices",
                       "ID", GetType(Integer),
                       "InvoiceNo", GetType(Integer),
                       "CustomerName", GetType(String),
                       "CustomerID", GetType(Integer),
                       "InvoiceDate", GetType(Date),
                       "Cash", GetType(Boolean),
                       "CashVal", GetType(Decimal),
                       "Cheque", GetType(Boolean),
                       "ChequeVAl", GetType(Decimal),
                       "ChequeDate", GetType(Date),
                       "InvoiceTotal", GetType(Decimal),
                       "Collecting", GetType(Boolean),
                       "CollectingVal", GetType(Decimal),
                       "Pieces", GetType(Integer),
                       "Barcode", GetType(String),
                       "Stand", GetType(Boolean),
                       "Receipt", GetType(Boolean),
                       "Refrigerant", GetType(Boolean),
                       "IsExported", GetType(Boolean),
                       "EntryDate", GetType(Date),
                       "IsControled", GetType(Boolean),
                       "Stamp", GetType(Boolean),
                       "Online", GetType(Boolean),
                       "Notes", GetType(String),
                       "InvoiceNo2", GetType(Integer),
                       "InvoiceTotal2", GetType(Decimal),
                       "InvoiceNo3", GetType(Integer),
                       "InvoiceTotal3", GetType(Decimal),
                       "InvoiceNo4", GetType(Integer),
                       "InvoiceTotal4", GetType(Decimal),
                       "IsFragile", GetType(Boolean),
                       "IsExtraWeight", GetType(Boolean),
                       "ExtraWeight", GetType(Decimal),
                       "IsRefund", GetType(Boolean),
                       "SubCustomer", GetType(String),
                       "ClientID", GetType(Integer),
                       "OrderNo", GetType(Integer))
            ' Rows made in memory (the refund line, the lines loaded at start) set no sub-customer,
            ' and the label and report code reads it as text.
            Columns("SubCustomer").DefaultValue = ""
        End Sub

        ''' <summary>
        ''' The row is detached and joins the table only when passed to Rows.Add. Every column but
        ''' SubCustomer holds DBNull, so each typed getter throws until its setter has run, while
        ''' SubCustomer reads as "".
        ''' </summary>
        Public Function NewInvoicesRow() As InvoicesRow
            Return CType(NewRow(), InvoicesRow)
        End Function
    End Class

    Public Class InvoicesRow
        Inherits DataRow

        ''' <summary>
        ''' This is the constructor that NewRowFromBuilder finds by reflection. Its single
        ''' DataRowBuilder parameter is the one argument that lookup passes.
        ''' </summary>
        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID As Integer
            Get
                ' Each getter casts the stored value. A DBNull value, as in a fresh row or a NULL
                ' read from the database, makes the cast throw InvalidCastException, so where a
                ' column can be NULL, test IsNull first.
                Return CType(Me("ID"), Integer)
            End Get
            Set(value As Integer)
                ' Each setter changes only the in-memory row. The adapters write nothing back on
                ' their own, so a change reaches the database only through an explicit call such
                ' as Update_By_InvoiceNo.
                Me("ID") = value
            End Set
        End Property

        Public Property InvoiceNo As Integer
            Get
                ' The adapter updates find rows by this value, and each of them changes every row
                ' that has it.
                Return CType(Me("InvoiceNo"), Integer)
            End Get
            Set(value As Integer)
                Me("InvoiceNo") = value
            End Set
        End Property

        Public Property CustomerName As String
            Get
                Return CType(Me("CustomerName"), String)
            End Get
            Set(value As String)
                Me("CustomerName") = value
            End Set
        End Property

        Public Property CustomerID As Integer
            Get
                ' GetDataBy_InvoiceNo_CustomerID matches this column together with InvoiceNo and
                ' IsExported.
                Return CType(Me("CustomerID"), Integer)
            End Get
            Set(value As Integer)
                Me("CustomerID") = value
            End Set
        End Property

        Public Property InvoiceDate As Date
            Get
                Return CType(Me("InvoiceDate"), Date)
            End Get
            Set(value As Date)
                Me("InvoiceDate") = value
            End Set
        End Property

        Public Property Cash As Boolean
            Get
                ' Cash and Collecting can be tested with IsCashNull and IsCollectingNull before
                ' they are read.
                Return CType(Me("Cash"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Cash") = value
            End Set
        End Property

        Public Property CashVal As Decimal
            Get
                Return CType(Me("CashVal"), Decimal)
            End Get
            Set(value As Decimal)
                Me("CashVal") = value
            End Set
        End Property

        Public Property Cheque As Boolean
            Get
                Return CType(Me("Cheque"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Cheque") = value
            End Set
        End Property

        Public Property ChequeVAl As Decimal
            Get
                ' ChequeVAl, with its capital A, is the column's name in this property, in the
                ' column list and in the SQL. A rename must change all three.
                Return CType(Me("ChequeVAl"), Decimal)
            End Get
            Set(value As Decimal)
                Me("ChequeVAl") = value
            End Set
        End Property

        Public Property ChequeDate As Date
            Get
                ' The adapters take ChequeDate as a Date?, and one with no value is stored as
                ' NULL. A line saved with ChequeDate = Nothing therefore throws here when it is
                ' loaded back, so check IsChequeDateNull first.
                Return CType(Me("ChequeDate"), Date)
            End Get
            Set(value As Date)
                Me("ChequeDate") = value
            End Set
        End Property

        Public Property InvoiceTotal As Decimal
            Get
                Return CType(Me("InvoiceTotal"), Decimal)
            End Get
            Set(value As Decimal)
                Me("InvoiceTotal") = value
            End Set
        End Property

        Public Property Collecting As Boolean
            Get
                Return CType(Me("Collecting"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Collecting") = value
            End Set
        End Property

        Public Property CollectingVal As Decimal
            Get
                Return CType(Me("CollectingVal"), Decimal)
            End Get
            Set(value As Decimal)
                Me("CollectingVal") = value
            End Set
        End Property

        Public Property Pieces As Integer
            Get
                Return CType(Me("Pieces"), Integer)
            End Get
            Set(value As Integer)
                Me("Pieces") = value
            End Set
        End Property

        Public Property Barcode As String
            Get
                Return CType(Me("Barcode"), String)
            End Get
            Set(value As String)
                Me("Barcode") = value
            End Set
        End Property

        Public Property Stand As Boolean
            Get
                Return CType(Me("Stand"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Stand") = value
            End Set
        End Property

        Public Property Receipt As Boolean
            Get
                Return CType(Me("Receipt"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Receipt") = value
            End Set
        End Property

        Public Property Refrigerant As Boolean
            Get
                Return CType(Me("Refrigerant"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Refrigerant") = value
            End Set
        End Property

        Public Property IsExported As Boolean
            Get
                ' GetDataBy_ClientID returns only rows where this is 0. Saving True with
                ' Update_IsExported_By_InvoiceNo takes the line out of that list.
                Return CType(Me("IsExported"), Boolean)
            End Get
            Set(value As Boolean)
                Me("IsExported") = value
            End Set
        End Property

        Public Property EntryDate As Date
            Get
                Return CType(Me("EntryDate"), Date)
            End Get
            Set(value As Date)
                Me("EntryDate") = value
            End Set
        End Property

        Public Property IsControled As Boolean
            Get
                Return CType(Me("IsControled"), Boolean)
            End Get
            Set(value As Boolean)
                Me("IsControled") = value
            End Set
        End Property

        Public Property Stamp As Boolean
            Get
                Return CType(Me("Stamp"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Stamp") = value
            End Set
        End Property

        Public Property Online As Boolean
            Get
                Return CType(Me("Online"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Online") = value
            End Set
        End Property

        Public Property Notes As String
            Get
                ' A NULL note throws here, and there is no IsNotesNull, so use row.IsNull("Notes")
                ' first.
                Return CType(Me("Notes"), String)
            End Get
            Set(value As String)
                Me("Notes") = value
            End Set
        End Property

        Public Property InvoiceNo2 As Integer
            Get
                ' InvoiceNo2 to InvoiceNo4 have no IsNull helper, while their totals do. A NULL in
                ' one of them throws on read, so test it with row.IsNull first.
                Return CType(Me("InvoiceNo2"), Integer)
            End Get
            Set(value As Integer)
                Me("InvoiceNo2") = value
            End Set
        End Property

        Public Property InvoiceTotal2 As Decimal
            Get
                Return CType(Me("InvoiceTotal2"), Decimal)
            End Get
            Set(value As Decimal)
                Me("InvoiceTotal2") = value
            End Set
        End Property

        Public Property InvoiceNo3 As Integer
            Get
                Return CType(Me("InvoiceNo3"), Integer)
            End Get
            Set(value As Integer)
                Me("InvoiceNo3") = value
            End Set
        End Property

        Public Property InvoiceTotal3 As Decimal
            Get
                Return CType(Me("InvoiceTotal3"), Decimal)
            End Get
            Set(value As Decimal)
                Me("InvoiceTotal3") = value
            End Set
        End Property

        Public Property InvoiceNo4 As Integer
            Get
                Return CType(Me("InvoiceNo4"), Integer)
            End Get
            Set(value As Integer)
                Me("InvoiceNo4") = value
            End Set
        End Property

        Public Property InvoiceTotal4 As Decimal
            Get
                Return CType(Me("InvoiceTotal4"), Decimal)
            End Get
            Set(value As Decimal)
                Me("InvoiceTotal4") = value
            End Set
        End Property

        Public Property IsFragile As Boolean
            Get
                Return CType(Me("IsFragile"), Boolean)
            End Get
            Set(value As Boolean)
                Me("IsFragile") = value
            End Set
        End Property

        Public Property IsExtraWeight As Boolean
            Get
                Return CType(Me("IsExtraWeight"), Boolean)
            End Get
            Set(value As Boolean)
                Me("IsExtraWeight") = value
            End Set
        End Property

        Public Property ExtraWeight As Decimal
            Get
                ' ExtraWeight goes with the IsExtraWeight flag. It may be NULL, which
                ' IsExtraWeightNull tests.
                Return CType(Me("ExtraWeight"), Decimal)
            End Get
            Set(value As Decimal)
                Me("ExtraWeight") = value
            End Set
        End Property

        Public Property IsRefund As Boolean
            Get
                Return CType(Me("IsRefund"), Boolean)
            End Get
            Set(value As Boolean)
                Me("IsRefund") = value
            End Set
        End Property

        Public Property SubCustomer As String
            Get
                ' The "" default applies only to rows made by NewRow. A row loaded from a NULL
                ' still holds DBNull and throws here, so rows from the adapters need
                ' IsSubCustomerNull.
                Return CType(Me("SubCustomer"), String)
            End Get
            Set(value As String)
                Me("SubCustomer") = value
            End Set
        End Property

        Public Function IsCashNull() As Boolean
            ' These helpers call DataRow.IsNull by column name and do no cast, so they report
            ' DBNull instead of throwing on it.
            Return IsNull("Cash")
        End Function

        Public Function IsChequeVAlNull() As Boolean
            Return IsNull("ChequeVAl")
        End Function

        Public Function IsChequeDateNull() As Boolean
            Return IsNull("ChequeDate")
        End Function

        Public Function IsCollectingNull() As Boolean
            Return IsNull("Collecting")
        End Function

        Public Function IsInvoiceTotal2Null() As Boolean
            Return IsNull("InvoiceTotal2")
        End Function

        Public Function IsInvoiceTotal3Null() As Boolean
            Return IsNull("InvoiceTotal3")
        End Function

        Public Function IsInvoiceTotal4Null() As Boolean
            Return IsNull("InvoiceTotal4")
        End Function

        Public Function IsExtraWeightNull() As Boolean
            Return IsNull("ExtraWeight")
        End Function

        Public Function IsSubCustomerNull() As Boolean
            Return IsNull("SubCustomer")
        End Function
    End Class

    ''' <summary>
    ''' Only sValue and nValue have typed properties on SettingsRow. ID and sName are read through
    ''' the indexer.
    ''' </summary>
    Public Class SettingsDataTable
        Inherits TypedTable(Of SettingsRow)

        Public Sub New()
            MyBase.New("Settings",
                       "ID", GetType(Integer),
                       "sName", GetType(String),
                       "sValue", GetType(Boolean),
                       "nValue", GetType(Integer))
        End Sub
    End Class

    Public Class SettingsRow
        Inherits DataRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property sValue As Boolean
            Get
                ' UpdateByID writes this flag alone, and nValue is set only by Insert.
                Return CType(Me("sValue"), Boolean)
            End Get
            Set(value As Boolean)
                Me("sValue") = value
            End Set
        End Property

        Public Property nValue As Integer
            Get
                Return CType(Me("nValue"), Integer)
            End Get
            Set(value As Integer)
                Me("nValue") = value
            End Set
        End Property
    End Class

    Public Class PrinterSettingsDataTable
        Inherits TypedTable(Of PrinterSettingsRow)

        Public Sub New()
            ' pValue is text and may be NULL, as IspValueNull tests.
            MyBase.New("PrinterSettings",
                       "ID", GetType(Integer),
                       "pValue", GetType(String))
        End Sub
    End Class

    Public Class PrinterSettingsRow
        Inherits DataRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property pValue As String
            Get
                Return CType(Me("pValue"), String)
            End Get
            Set(value As String)
                Me("pValue") = value
            End Set
        End Property

        Public Function IspValueNull() As Boolean
            Return IsNull("pValue")
        End Function
    End Class

    Public Class BarcodesDataTable
        Inherits TypedTable(Of BarcodesRow)

        Public Sub New()
            ' BarcodesTableAdapter reads and writes these rows by UserID.
            MyBase.New("Barcodes",
                       "UserID", GetType(Integer),
                       "CurrentBarcode", GetType(String))
        End Sub
    End Class

    Public Class BarcodesRow
        Inherits DataRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' UpdateBy_UserID writes this back. When the user has no row it changes nothing and
        ''' returns 0.
        ''' </summary>
        Public Property CurrentBarcode As String
            Get
                Return CType(Me("CurrentBarcode"), String)
            End Get
            Set(value As String)
                Me("CurrentBarcode") = value
            End Set
        End Property
    End Class

    Public Class CustomersDataTable
        Inherits TypedTable(Of CustomersRow)

        Public Sub New()
            MyBase.New("Customers",
                       "ID", GetType(Integer),
                       "cName", GetType(String),
                       "cAddress", GetType(String))
        End Sub
    End Class

    Public Class CustomersRow
        Inherits DataRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' GetDataBy_Name matches this column with LIKE.
        ''' </summary>
        Public Property cName As String
            Get
                Return CType(Me("cName"), String)
            End Get
            Set(value As String)
                Me("cName") = value
            End Set
        End Property

        Public Property cAddress As String
            Get
                Return CType(Me("cAddress"), String)
            End Get
            Set(value As String)
                Me("cAddress") = value
            End Set
        End Property
    End Class

    Public Class CustomerRoutesDataTable
        Inherits TypedTable(Of CustomerRoutesRow)

        Public Sub New()
            ' Lookups go by CustomerIDinClient. Only ID, RouteID and Name have typed properties,
            ' so the other columns are read through the indexer.
            MyBase.New("CustomerRoutes",
                       "ID", GetType(Integer),
                       "RouteID", GetType(Integer),
                       "Name", GetType(String),
                       "CustomerIDinTp", GetType(Integer),
                       "CustomerIDinClient", GetType(Integer),
                       "RouteCode", GetType(String))
        End Sub
    End Class

    Public Class CustomerRoutesRow
        Inherits DataRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID As Integer
            Get
                Return CType(Me("ID"), Integer)
            End Get
            Set(value As Integer)
                Me("ID") = value
            End Set
        End Property

        Public Property RouteID As Integer
            Get
                ' The two update methods change RouteID by the row's ID.
                Return CType(Me("RouteID"), Integer)
            End Get
            Set(value As Integer)
                Me("RouteID") = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return CType(Me("Name"), String)
            End Get
            Set(value As String)
                Me("Name") = value
            End Set
        End Property
    End Class

End Class
