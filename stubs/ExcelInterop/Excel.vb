' Stand-in for Microsoft.Office.Interop.Excel: Excel is a host program that cannot be had here.
' Only the members the project calls exist. The workbook is kept in ClosedXML and written each time
' Columns.AutoFit() or Rows.AutoFit() is called (the caller's last step) to
'   <current working directory>/Excel/Book<N>_<yyyyMMdd_HHmmss_fff>.xlsx
' where N counts the workbooks made in this process and the timestamp is taken when the workbook is
' made, so runs do not overwrite each other. Strings set through Value2 are kept as text.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>The Excel program. Visible has no effect.</summary>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks()
    End Class

    ''' <summary>The application's workbooks.</summary>
    Public Class Workbooks
        Private Shared _count As Integer

        ''' <summary>Makes a new workbook with one sheet, "Sheet1".</summary>
        Public Function Add() As Workbook
            Dim n As Integer = Threading.Interlocked.Increment(_count)
            Return New Workbook(Path.Combine(Directory.GetCurrentDirectory(), "Excel",
                                             "Book" & n & "_" & DateTime.Now.ToString("yyyyMMdd_HHmmss_fff") & ".xlsx"))
        End Function
    End Class

    ''' <summary>A workbook and the .xlsx file it is written to.</summary>
    Public Class Workbook
        Friend ReadOnly Book As New XLWorkbook()
        ''' <summary>Full path of the .xlsx file this workbook is written to.</summary>
        Public ReadOnly Property FullName As String

        Friend Sub New(fileName As String)
            FullName = fileName
            Book.Worksheets.Add("Sheet1")
        End Sub

        ''' <summary>The sheet at a 1-based index.</summary>
        Public ReadOnly Property Sheets(index As Integer) As Worksheet
            Get
                Return New Worksheet(Me, Book.Worksheet(index))
            End Get
        End Property

        Friend Sub Save()
            Directory.CreateDirectory(Path.GetDirectoryName(FullName))
            Book.SaveAs(FullName)
        End Sub
    End Class

    ''' <summary>One sheet of a workbook.</summary>
    Public Class Worksheet
        Friend ReadOnly Owner As Workbook
        Friend ReadOnly Sheet As IXLWorksheet

        Friend Sub New(owner As Workbook, sheet As IXLWorksheet)
            Me.Owner = owner
            Me.Sheet = sheet
        End Sub

        ''' <summary>The cell at a 1-based row and column.</summary>
        Public ReadOnly Property Cells(row As Integer, column As Integer) As Range
            Get
                Return New Range(Me, Sheet.Cell(row, column))
            End Get
        End Property

        ''' <summary>All columns; AutoFit on it fits the widths and writes the file.</summary>
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, Nothing, True)
            End Get
        End Property

        ''' <summary>All rows; AutoFit on it fits the heights and writes the file.</summary>
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, Nothing, False)
            End Get
        End Property
    End Class

    ''' <summary>A single cell, or all columns or all rows of a sheet.</summary>
    Public Class Range
        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _cell As IXLCell
        Private ReadOnly _columns As Boolean

        Friend Sub New(sheet As Worksheet, cell As IXLCell, Optional columns As Boolean = False)
            _sheet = sheet
            _cell = cell
            _columns = columns
        End Sub

        ''' <summary>The cell's value; a string is stored as text, as given.</summary>
        Public Property Value2 As Object
            Get
                Return _cell.Value
            End Get
            Set(value As Object)
                If TypeOf value Is String Then
                    _cell.SetValue(CStr(value))
                    _cell.DataType = XLDataType.Text
                Else
                    _cell.Value = value
                End If
            End Set
        End Property

        ''' <summary>Fits the column widths or row heights, then writes the workbook's file.</summary>
        Public Sub AutoFit()
            If _columns Then
                _sheet.Sheet.Columns().AdjustToContents()
            Else
                _sheet.Sheet.Rows().AdjustToContents()
            End If
            _sheet.Owner.Save()
        End Sub
    End Class

End Namespace
