' Holds the declarations for a Windows Forms entry form. It keeps the designer's controls,
' including the text boxes, check boxes, print buttons and invoice grid columns. It also keeps
' per-form state, a SOAP web service client and a Win32 printer import. The constructor must run
' InitializeComponent before any of these controls are used.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.ServiceModel
Imports ClosedXML.Excel
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Tp.DAL
Imports Alritra.ws

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtInvoiceNo2 As TextBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents cbFragile As CheckBox
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents txtExtraWeight As TextBox
    Friend WithEvents cbExtraWeight As CheckBox
    Friend WithEvents Label24 As Label
    Friend WithEvents btnPrintAll As Button
    Friend WithEvents txtClientName As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents btnPrintManifest As Button
    Friend WithEvents hfBarcode As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txtNotes As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txtBarcode As TextBox
    Friend WithEvents ColID As DataGridViewTextBoxColumn
    Friend WithEvents colSNo As DataGridViewTextBoxColumn
    Friend WithEvents colInvoiceNo As DataGridViewTextBoxColumn
    Friend WithEvents colClientName As DataGridViewTextBoxColumn
    Friend WithEvents colInvoiceDate As DataGridViewTextBoxColumn
    Friend WithEvents colBarcode As DataGridViewTextBoxColumn
    Friend WithEvents colPiecesCount As DataGridViewTextBoxColumn
    Friend WithEvents colCash As DataGridViewTextBoxColumn
    Friend WithEvents colCheque As DataGridViewTextBoxColumn
    Friend WithEvents Column15 As DataGridViewButtonColumn
    Friend WithEvents colSelect As DataGridViewButtonColumn
    Friend WithEvents colDelete As DataGridViewButtonColumn
    Friend WithEvents lblManifestNo As Label
    Friend WithEvents btnClear As Button

    ''' <summary>
    ''' One SOAP client is created with each form instance and shared by all of the form's members.
    ''' VB field initializers run before the constructor body, so it already exists when
    ''' InitializeComponent runs.
    ''' </summary>
    Dim web As New ws.wsAccessSoapClient
    Dim UserName As String = ""
    Dim Password As String = ""
    ''' <summary>
    ''' These two fields are Public, so code outside the form can read or set them. pubDt stays
    ''' Nothing until something assigns it.
    ''' </summary>
    Public pubDt As DAL2.InvoicesDataTable
    Public pubManifestID As Integer = -1
    Dim AutoPrintBarcode As Boolean = False
    Dim AutoGenerateBarcode As Boolean = False
    Dim ShowInvoices As Boolean = False
    Dim PubID As Integer = 0
    Dim jsonCustomersArray As JArray
    Dim ExtraBarcode As Integer = 0

    ''' <summary>
    ''' SetLastError lets Marshal.GetLastWin32Error report the cause when the call returns False.
    ''' CharSet.Auto selects the Unicode entry point on current Windows.
    ''' </summary>
    <DllImport("winspool.drv", EntryPoint:="SetDefaultPrinter", CharSet:=CharSet.Auto, SetLastError:=True)>
    Friend Shared Function SetDefaultPrinter(printerName As String) As Boolean
    End Function

    ''' <summary>
    ''' InitializeComponent builds the controls and wires their WithEvents handlers.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
