' Stand-in for Excel automation (Microsoft.Office.Interop.Excel over COM), which needs Excel on
' Windows. Only what ControlClass.ExportToExcel calls. The workbook is built and saved as a real
' .xlsx file through the EPPlus package (4.5.3.3, LGPL). New Application and
' CreateObject("Excel.Application") both make the Application class below.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.IO
Imports System.Runtime.InteropServices
Imports OfficeOpenXml

Namespace Microsoft.Office.Interop.Excel

    <ProgId("Excel.Application")> _
    Public Class Application
        Private ReadOnly objWorkbooks As Workbooks

        ''' <summary>
        ''' How many sheets (Sheet1, Sheet2, ...) Workbooks.Add puts in a new workbook.
        ''' </summary>
        Public Property SheetsInNewWorkbook As Integer = 1

        Public Sub New()
            objWorkbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return objWorkbooks
            End Get
        End Property

        ''' <summary>
        ''' The workbook added last, until it is closed.
        ''' </summary>
        Public Property ActiveWorkbook As Workbook

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook.Worksheets
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return ActiveWorkbook.ActiveSheet.Cells
            End Get
        End Property

        ''' <summary>
        ''' The selected cell of the active sheet, which is always its first cell.
        ''' </summary>
        Public ReadOnly Property Selection As Object
            Get
                Return ActiveWorkbook.ActiveSheet.Cells(1, 1)
            End Get
        End Property

        ''' <summary>
        ''' Closes every workbook without saving.
        ''' </summary>
        Public Sub Quit()
            objWorkbooks.Close()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly objApplication As Application
        Private ReadOnly lstWorkbooks As New List(Of Workbook)

        Friend Sub New(ByVal app As Application)
            objApplication = app
        End Sub

        Public Function Add() As Workbook
            Dim wb As New Workbook(Me, objApplication.SheetsInNewWorkbook)
            lstWorkbooks.Add(wb)
            objApplication.ActiveWorkbook = wb
            Return wb
        End Function

        Public Sub Close()
            For Each wb As Workbook In lstWorkbooks.ToArray()
                wb.Close()
            Next
        End Sub

        Friend Sub Remove(ByVal wb As Workbook)
            lstWorkbooks.Remove(wb)
            If objApplication.ActiveWorkbook Is wb Then
                objApplication.ActiveWorkbook = If(lstWorkbooks.Count > 0, lstWorkbooks(lstWorkbooks.Count - 1), Nothing)
            End If
        End Sub
    End Class

    Public Class Workbook
        Private ReadOnly objWorkbooks As Workbooks
        Private ReadOnly objPackage As New ExcelPackage
        Private ReadOnly objSheets As New Sheets

        Friend Property ActiveSheet As Worksheet

        Friend Sub New(ByVal books As Workbooks, ByVal intSheets As Integer)
            objWorkbooks = books
            objSheets.Workbook = Me
            For i As Integer = 1 To Math.Max(intSheets, 1)
                objSheets.Add(NewSheet("Sheet" & i))
            Next
            ActiveSheet = objSheets(1)
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return objSheets
            End Get
        End Property

        Friend Function NewSheet(ByVal strName As String) As Worksheet
            Return New Worksheet(Me, objPackage.Workbook.Worksheets.Add(strName))
        End Function

        Public Sub SaveAs(ByVal Filename As String)
            objPackage.SaveAs(New FileInfo(Filename))
        End Sub

        ''' <summary>
        ''' Closes without saving.
        ''' </summary>
        Public Sub Close()
            objPackage.Dispose()
            objWorkbooks.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly lstSheets As New List(Of Worksheet)
        Friend Workbook As Workbook

        Friend Sub Add(ByVal ws As Worksheet)
            lstSheets.Add(ws)
        End Sub

        ''' <summary>
        ''' Adds a new sheet (SheetN) at the end of the workbook, the place that After names in
        ''' ExportToExcel, and returns it.
        ''' </summary>
        Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing) As Worksheet
            Dim ws As Worksheet = Workbook.NewSheet("Sheet" & (lstSheets.Count + 1))
            lstSheets.Add(ws)
            Return ws
        End Function

        ''' <summary>
        ''' A sheet by its number (from 1) or by its name.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    Return lstSheets.Find(Function(ws) String.Equals(ws.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                End If
                Return lstSheets(CInt(Index) - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly objWorkbook As Workbook
        Private ReadOnly objSheet As ExcelWorksheet

        Friend Sub New(ByVal wb As Workbook, ByVal sheet As ExcelWorksheet)
            objWorkbook = wb
            objSheet = sheet
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return objSheet.Name
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(objSheet, objSheet.Cells(1, 1, ExcelPackage.MaxRows, ExcelPackage.MaxColumns), RangeKind.Cells)
            End Get
        End Property

        ''' <summary>
        ''' Makes this the active sheet of its workbook.
        ''' </summary>
        Public Sub [Select]()
            objWorkbook.ActiveSheet = Me
        End Sub

        ''' <summary>
        ''' Saves the workbook this sheet belongs to.
        ''' </summary>
        Public Sub SaveAs(ByVal Filename As String)
            objWorkbook.SaveAs(Filename)
        End Sub
    End Class

    Friend Enum RangeKind
        Cells
        Columns
        Rows
    End Enum

    Public Class Range
        Private ReadOnly objSheet As ExcelWorksheet
        Private ReadOnly objRange As ExcelRange
        Private ReadOnly enmKind As RangeKind

        Friend Sub New(ByVal sheet As ExcelWorksheet, ByVal cells As ExcelRange, ByVal kind As RangeKind)
            objSheet = sheet
            objRange = cells
            enmKind = kind
        End Sub

        ''' <summary>
        ''' The cell at row and column (from 1) counted from this range's first cell.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Range
            Get
                Dim intRow As Integer = objRange.Start.Row + CInt(RowIndex) - 1
                Dim intCol As Integer = objRange.Start.Column + CInt(ColumnIndex) - 1
                Return New Range(objSheet, objSheet.Cells(intRow, intCol), RangeKind.Cells)
            End Get
        End Property

        Public Property Value As Object
            Get
                Return objRange.Value
            End Get
            Set(ByVal value As Object)
                objRange.Value = If(TypeOf value Is DBNull, Nothing, value)
                ' A date gets a date format (Excel's built-in ones), or it shows as a bare number.
                If TypeOf value Is Date Then
                    objRange.Style.Numberformat.Format = If(CDate(value).TimeOfDay = TimeSpan.Zero, "mm-dd-yy", "m/d/yy h:mm")
                End If
            End Set
        End Property

        Public Property Value2 As Object
            Get
                Return Value
            End Get
            Set(ByVal value As Object)
                Me.Value = value
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(objRange)
            End Get
        End Property

        ''' <summary>
        ''' The block of filled cells of the sheet, or this range on an empty sheet.
        ''' </summary>
        Public ReadOnly Property CurrentRegion As Range
            Get
                If objSheet.Dimension Is Nothing Then Return Me
                Return New Range(objSheet, objSheet.Cells(objSheet.Dimension.Address), RangeKind.Cells)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(objSheet, objRange, RangeKind.Columns)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(objSheet, objRange, RangeKind.Rows)
            End Get
        End Property

        ''' <summary>
        ''' Columns get the width of their widest text; rows go back to the height that fits
        ''' their text, which Excel works out when it opens the file.
        ''' </summary>
        Public Sub AutoFit()
            If enmKind = RangeKind.Rows Then
                For intRow As Integer = objRange.Start.Row To objRange.End.Row
                    objSheet.Row(intRow).CustomHeight = False
                Next
            Else
                objRange.AutoFitColumns()
            End If
        End Sub
    End Class

    Public Class Font
        Private ReadOnly objRange As ExcelRange

        Friend Sub New(ByVal cells As ExcelRange)
            objRange = cells
        End Sub

        Public Property Bold As Boolean
            Get
                Return objRange.Style.Font.Bold
            End Get
            Set(ByVal value As Boolean)
                objRange.Style.Font.Bold = value
            End Set
        End Property

        ''' <summary>
        ''' The colour as an RGB() number: red in the low byte, blue in the high one.
        ''' </summary>
        Public Property Color As Object
            Get
                Dim strArgb As String = objRange.Style.Font.Color.Rgb
                If String.IsNullOrEmpty(strArgb) Then Return 0
                Dim intArgb As Integer = Convert.ToInt32(strArgb, 16)
                Return (intArgb >> 16 And &HFF) Or (intArgb And &HFF00) Or ((intArgb And &HFF) << 16)
            End Get
            Set(ByVal value As Object)
                Dim intRgb As Integer = CInt(value)
                objRange.Style.Font.Color.SetColor(System.Drawing.Color.FromArgb(intRgb And &HFF, intRgb >> 8 And &HFF, intRgb >> 16 And &HFF))
            End Set
        End Property
    End Class

End Namespace
