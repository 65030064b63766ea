' Stand-in for the Microsoft.Office.Interop.Excel interop assembly, for NorreLio under Mono,
' where there is no Office and no COM. It has only the members that NorreLio calls
' (frmImport, frmReporting, frmReportingAttendees) and reads and writes real .xlsx files
' through ClosedXML.
'
' The project's RootNamespace is Microsoft.Office.Interop.Excel, so the types below are
' declared with no Namespace block of their own.

Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

''' <summary>Excel itself. CreateObject("Excel.Application") finds it by its ProgId.</summary>
<ProgId("Excel.Application")>
Public Class Application
    Private ReadOnly _workbooks As New Workbooks()

    ''' <summary>Kept only: there is no Excel window to show.</summary>
    Public Property Visible As Boolean

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return _workbooks
        End Get
    End Property

    ''' <summary>Closes every workbook still open, without saving.</summary>
    Public Sub Quit()
        _workbooks.CloseAll()
    End Sub
End Class

Public Class Workbooks
    Private ReadOnly _open As New List(Of Workbook)

    ''' <summary>Opens an existing .xlsx file.</summary>
    Public Function Open(ByVal Filename As String) As Workbook
        Return Track(New Workbook(New XLWorkbook(LocalPath(Filename))))
    End Function

    ''' <summary>A new workbook with one empty sheet named Sheet1. Template is ignored.</summary>
    Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
        Dim book As New XLWorkbook()
        book.Worksheets.Add("Sheet1")
        Return Track(New Workbook(book))
    End Function

    Private Function Track(ByVal book As Workbook) As Workbook
        _open.Add(book)
        Return book
    End Function

    Friend Sub CloseAll()
        For Each book As Workbook In _open
            book.Close()
        Next
        _open.Clear()
    End Sub

    ''' <summary>Windows paths such as "folder\Report.xlsx" also work where "/" separates folders.</summary>
    Friend Shared Function LocalPath(ByVal path As String) As String
        If System.IO.Path.DirectorySeparatorChar = "/"c Then Return path.Replace("\"c, "/"c)
        Return path
    End Function
End Class

Public Class Workbook
    Private _book As XLWorkbook

    Friend Sub New(ByVal book As XLWorkbook)
        _book = book
    End Sub

    ''' <summary>A sheet by its position (from 1) or by its name.</summary>
    Public ReadOnly Property Worksheets(ByVal Index As Object) As Worksheet
        Get
            If TypeOf Index Is String Then Return New Worksheet(_book.Worksheet(CStr(Index)))
            Return New Worksheet(_book.Worksheet(CInt(Index)))
        End Get
    End Property

    ''' <summary>Same as Worksheets: a workbook here holds worksheets only.</summary>
    Public ReadOnly Property Sheets(ByVal Index As Object) As Worksheet
        Get
            Return Worksheets(Index)
        End Get
    End Property

    ''' <summary>Closes without saving; SaveAs is what writes the file.</summary>
    Public Sub Close()
        If _book IsNot Nothing Then _book.Dispose()
        _book = Nothing
    End Sub
End Class

Public Class Worksheet
    Private ReadOnly _sheet As IXLWorksheet

    Friend Sub New(ByVal sheet As IXLWorksheet)
        _sheet = sheet
    End Sub

    ''' <summary>Every cell of the sheet; Cells(row, column) is one cell.</summary>
    Public ReadOnly Property Cells As Range
        Get
            Return New Range(_sheet, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber)
        End Get
    End Property

    ''' <summary>The block from Cell1 to Cell2, both given as addresses such as "A1".</summary>
    Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
        Get
            Dim first As IXLAddress = _sheet.Cell(CStr(Cell1)).Address
            Dim last As IXLAddress = first
            If Cell2 IsNot Nothing Then last = _sheet.Cell(CStr(Cell2)).Address
            Return New Range(_sheet, first.RowNumber, first.ColumnNumber, last.RowNumber, last.ColumnNumber)
        End Get
    End Property

    ''' <summary>Writes the whole workbook to Filename as .xlsx, as Excel does.</summary>
    Public Sub SaveAs(ByVal Filename As String)
        _sheet.Workbook.SaveAs(Workbooks.LocalPath(Filename))
    End Sub
End Class

Public Class Range
    Private ReadOnly _sheet As IXLWorksheet
    Private ReadOnly _row1, _col1, _row2, _col2 As Integer

    Friend Sub New(ByVal sheet As IXLWorksheet, ByVal row1 As Integer, ByVal col1 As Integer,
                   ByVal row2 As Integer, ByVal col2 As Integer)
        _sheet = sheet
        _row1 = row1
        _col1 = col1
        _row2 = row2
        _col2 = col2
    End Sub

    ''' <summary>
    ''' The cell at RowIndex, ColumnIndex counted from this range's top left corner. Reading gives
    ''' that cell as a Range; assigning, as in Cells(r, c) = "text", sets the cell's value.
    ''' </summary>
    Default Public Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Object
        Get
            Return CellAt(RowIndex, ColumnIndex)
        End Get
        Set(ByVal value As Object)
            CellAt(RowIndex, ColumnIndex).Value = value
        End Set
    End Property

    Private Function CellAt(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Range
        Dim r As Integer = _row1 + CInt(RowIndex) - 1
        Dim c As Integer = _col1 + CInt(ColumnIndex) - 1
        Return New Range(_sheet, r, c, r, c)
    End Function

    ''' <summary>
    ''' The value of the top left cell: Nothing when empty, else a String, Double, Boolean or
    ''' Date. Assigning sets every cell of the range. As in Excel, a string that reads as a
    ''' number is kept as a number, except one with a leading zero such as a zip code "01234".
    ''' </summary>
    Public Property Value As Object
        Get
            Dim v As XLCellValue = _sheet.Cell(_row1, _col1).Value
            Select Case v.Type
                Case XLDataType.Blank : Return Nothing
                Case XLDataType.Number : Return v.GetNumber()
                Case XLDataType.Boolean : Return v.GetBoolean()
                Case XLDataType.DateTime : Return v.GetDateTime()
                Case XLDataType.TimeSpan : Return v.GetTimeSpan().TotalDays
                Case Else : Return v.ToString()
            End Select
        End Get
        Set(ByVal value As Object)
            Dim cellValue As XLCellValue = ToCellValue(value)
            For Each cell As IXLCell In Block().Cells()
                cell.Value = cellValue
            Next
        End Set
    End Property

    Private Shared Function ToCellValue(ByVal value As Object) As XLCellValue
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return Blank.Value
        If TypeOf value Is String Then
            Dim s As String = CStr(value)
            Dim number As Double
            Dim leadingZero As Boolean = s.Length > 1 AndAlso s(0) = "0"c AndAlso Char.IsDigit(s(1))
            If Not leadingZero AndAlso Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands,
                                                       CultureInfo.CurrentCulture, number) Then
                Return number
            End If
            Return s
        End If
        If TypeOf value Is Boolean Then Return CBool(value)
        If TypeOf value Is Date Then Return CDate(value)
        If IsNumeric(value) Then Return CDbl(value)
        Return value.ToString()
    End Function

    Public ReadOnly Property Font As Font
        Get
            Return New Font(Block().Style.Font)
        End Get
    End Property

    ''' <summary>The whole columns that this range spans.</summary>
    Public ReadOnly Property EntireColumn As Range
        Get
            Return New Range(_sheet, 1, _col1, XLHelper.MaxRowNumber, _col2)
        End Get
    End Property

    ''' <summary>Widens or narrows the range's columns to fit their contents.</summary>
    Public Sub AutoFit()
        _sheet.Columns(_col1, _col2).AdjustToContents()
    End Sub

    ''' <summary>Excel's number format code, such as "$0.00".</summary>
    Public Property NumberFormat As Object
        Get
            Return _sheet.Cell(_row1, _col1).Style.NumberFormat.Format
        End Get
        Set(ByVal value As Object)
            If IsWholeColumns() Then
                _sheet.Columns(_col1, _col2).Style.NumberFormat.Format = CStr(value)
            Else
                Block().Style.NumberFormat.Format = CStr(value)
            End If
        End Set
    End Property

    Private Function IsWholeColumns() As Boolean
        Return _row1 = 1 AndAlso _row2 = XLHelper.MaxRowNumber
    End Function

    Private Function Block() As IXLRange
        Return _sheet.Range(_row1, _col1, _row2, _col2)
    End Function
End Class

Public Class Font
    Private ReadOnly _font As IXLFont

    Friend Sub New(ByVal font As IXLFont)
        _font = font
    End Sub

    Public Property Bold As Object
        Get
            Return _font.Bold
        End Get
        Set(ByVal value As Object)
            _font.Bold = CBool(value)
        End Set
    End Property
End Class
