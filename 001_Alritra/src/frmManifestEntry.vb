' Declares the fields behind a Windows Forms window: buttons, check boxes, filter text boxes,
' labels and the columns of a data grid, plus a private JSON array and a native call that sets the
' Windows default printer. The control fields are declared WithEvents, so any handler in this
' class that names one of them in a Handles clause is attached when that field is assigned. The
' class is Partial, so these declarations merge with the rest of the form's class at compile time.
Imports System.ComponentModel
Imports Newtonsoft.Json.Linq
Imports System.Runtime.InteropServices

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmManifestEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for the form's non-visual components, so they can be disposed as a group.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable from anywhere in the assembly; WithEvents means that
    ''' assigning a new control to the field moves its Handles-bound handlers to the new instance.
    ''' </summary>
    Friend WithEvents btnNewManifestDetails As System.Windows.Forms.Button
    Friend WithEvents cbStmp As System.Windows.Forms.CheckBox
    Friend WithEvents cbExtraWeight As System.Windows.Forms.CheckBox
    Friend WithEvents cbFragile As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtExtraWeight As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblManifestStatusID As System.Windows.Forms.Label
    Friend WithEvents cbStand As System.Windows.Forms.CheckBox
    Friend WithEvents cbRefund As System.Windows.Forms.CheckBox
    Friend WithEvents cbOnline As System.Windows.Forms.CheckBox
    Friend WithEvents cbControlled As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrintAll As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtDaysCount As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomerAliasName As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerAliasName As System.Windows.Forms.Label
    Friend WithEvents btnNewManifest As System.Windows.Forms.Button
    Friend WithEvents btnPrintManifest As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtCustomerNameFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtBarcodeFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceNoFilter As System.Windows.Forms.TextBox
    Friend WithEvents cbSubCustomerName As System.Windows.Forms.CheckBox
    Friend WithEvents txtSubCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents btnCompute As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnRefreshBarcode As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Column objects kept as fields, so code can refer to a grid column by field rather than by
    ''' index or name string.
    ''' </summary>
    Friend WithEvents IsReceived As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pieces As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InvoiceNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InvoiceAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColInvoiceNo2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColInvoice3 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Clicks on these button cells do not raise a Button.Click event; the grid raises
    ''' CellContentClick, and the event's ColumnIndex tells which of the three columns was pressed.
    ''' </summary>
    Friend WithEvents colSelect As DataGridViewButtonColumn
    Friend WithEvents colDelete As DataGridViewButtonColumn
    Friend WithEvents colPrint As DataGridViewButtonColumn
    Friend WithEvents colID As DataGridViewTextBoxColumn
    Friend WithEvents ColCashAmount As DataGridViewTextBoxColumn
    Friend WithEvents ColChequeAmount As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Newtonsoft array held as form state; it is Nothing until assigned, so any reader must handle
    ''' that case before indexing.
    ''' </summary>
    Private jsonCustomersArray As JArray

    ''' <summary>
    ''' Win32 SetDefaultPrinter in winspool.drv changes the default printer for the whole user
    ''' session, not only for this program. The empty body is filled by the runtime from the DLL.
    ''' With SetLastError, a False result can be explained through Marshal.GetLastWin32Error.
    ''' </summary>
    <DllImport("winspool.drv", EntryPoint:="SetDefaultPrinter", CharSet:=CharSet.Auto, SetLastError:=True)>
    Friend Shared Function SetDefaultPrinter(ByVal printerName As String) As Boolean
    End Function
End Class
