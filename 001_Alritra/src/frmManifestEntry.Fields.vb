' Keeps this form's settings and a web service client, builds the designer controls on
' construction, and releases the designer's components when the form is disposed.
Imports Xceed.Document.NET
Imports Xceed.Words.NET
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Web.UI
Imports Tp.DataAccess
Imports Tp.BusinessLogic
Imports System.ServiceModel
Imports System.Security.Cryptography.X509Certificates
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports Zen.Barcode
Imports System.Web.UI.WebControls
Imports System.Drawing.Imaging

Partial Public Class frmManifestEntry
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private web As New ws.wsAccessSoapClient
    Public pubManifestID As Integer = -1
    Private CustomerWsUse As Boolean = True
    Private AutoPrintBarcode As Boolean = False
    Private AutoGenerateBarcode As Boolean = False
    Private ShowInvoices As Boolean = False
    ''' <summary>
    ''' Created empty with each form instance, before the constructor body runs.
    ''' </summary>
    Public OfflineManifestDetailsList As New List(Of Object)
    Private UserName As String = ""
    Private Password As String = ""
    Private ExtraBarcode As Integer = 0

    ''' <summary>
    ''' Field initializers above have already run when InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are disposed only on an explicit Dispose call, and only when the
            ' designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes sure the base Form still disposes even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
