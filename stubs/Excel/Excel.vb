' Stand-in for the Excel COM server (Microsoft.Office.Interop.Excel), which is a host program and
' is not rebuilt here. Only the members that pub_Excel and 成绩导入.OutTemp use are present. The
' sheets keep the cells they are given; SaveAs writes them to the named file with NPOI (.xls as
' BIFF8, any other name as .xlsx). Formatting and page setup are kept as plain values.
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlWBATemplate
        xlWBATWorksheet = -4167
    End Enum

    Public Enum XlHAlign
        xlHAlignCenter = -4108
        xlHAlignRight = -4152
    End Enum

    <ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public Property DisplayAlerts As Boolean
        Public ReadOnly Property Workbooks As New Workbooks

        Public Function CentimetersToPoints(ByVal Centimeters As Double) As Double
            Return Centimeters * 72 / 2.54
        End Function
    End Class

    Public Class Workbooks
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            Return New Workbook
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New Sheets
    End Class

    Public Class Sheets
        Private ReadOnly items As New List(Of Worksheet) From {New Worksheet}
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                ' Sheets are found by number only here; Excel also finds one by name, and a name
                ' throws here.
                Return items(CInt(Index) - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Values As New Dictionary(Of Tuple(Of Integer, Integer), Object)
        Public ReadOnly Property PageSetup As New PageSetup

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, 1048576, 16384)
            End Get
        End Property

        Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            Get
                ' Only Range objects are accepted here, while Excel also takes address strings,
                ' which throw a cast error here.
                Dim a As Range = Cell1, b As Range = If(Cell2, Cell1)
                Return New Range(Me, Math.Min(a.Row, b.Row), Math.Min(a.Column, b.Column), Math.Max(a.Row, b.Row), Math.Max(a.Column, b.Column))
            End Get
        End Property

        Public Sub SaveAs(ByVal Filename As String)
            Dim book As NPOI.SS.UserModel.IWorkbook
            If Filename.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) Then
                book = New NPOI.HSSF.UserModel.HSSFWorkbook
            Else
                book = New NPOI.XSSF.UserModel.XSSFWorkbook
            End If
            Dim sheet = book.CreateSheet("Sheet1")
            For Each kv In Values
                Dim row = If(sheet.GetRow(kv.Key.Item1 - 1), sheet.CreateRow(kv.Key.Item1 - 1))
                Dim cell = row.CreateCell(kv.Key.Item2 - 1)
                Dim v As Object = kv.Value
                If TypeOf v Is Boolean Then
                    cell.SetCellValue(CBool(v))
                ElseIf TypeOf v Is DateTime Then
                    ' Dates become text here, whereas Excel keeps a date as a number with a date
                    ' format.
                    cell.SetCellValue(CDate(v).ToString("yyyy-MM-dd HH:mm:ss"))
                ElseIf v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso IsNumeric(v) Then
                    cell.SetCellValue(CDbl(v))
                ElseIf v IsNot Nothing AndAlso Not IsDBNull(v) Then
                    cell.SetCellValue(v.ToString)
                End If
            Next
            Using fs As New FileStream(Filename, FileMode.Create, FileAccess.Write)
                book.Write(fs)
            End Using
        End Sub
    End Class

    Public Class Range
        Private ReadOnly sheet As Worksheet
        Friend ReadOnly Row, Column, LastRow, LastColumn As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer, ByVal lastRow As Integer, ByVal lastColumn As Integer)
            Me.sheet = sheet : Me.Row = row : Me.Column = column : Me.LastRow = lastRow : Me.LastColumn = lastColumn
        End Sub

        ''' <summary>Cells(r, c) reads the cell at r, c of this range; setting it stores the cell's value.</summary>
        Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Dim r As Integer = Row + CInt(RowIndex) - 1, c As Integer = Column + CInt(If(ColumnIndex, 1)) - 1
                Return New Range(sheet, r, c, r, c)
            End Get
            Set(ByVal value As Object)
                CType(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        Public Property Value As Object
            Get
                Dim v As Object = Nothing
                sheet.Values.TryGetValue(Tuple.Create(Row, Column), v)
                Return v
            End Get
            Set(ByVal v As Object)
                sheet.Values(Tuple.Create(Row, Column)) = v
            End Set
        End Property

        Public Property ColumnWidth As Object
        Public Property RowHeight As Object
        Public Property HorizontalAlignment As Object
        Public Property VerticalAlignment As Object
        Public Property NumberFormatLocal As Object
        Public Property WrapText As Object
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Borders As New Borders

        ''' <summary>
        ''' Merging does nothing here, so a merged area comes out as separate cells in the saved
        ''' file, unlike in Excel.
        ''' </summary>
        Public Sub Merge()
        End Sub
    End Class

    Public Class Font
        Public Property Name As Object
        Public Property Size As Object
        Public Property Bold As Object
    End Class

    Public Class Borders
        Public Property Color As Object
    End Class

    Public Class PageSetup
        Public Property LeftMargin As Double
        Public Property RightMargin As Double
        Public Property TopMargin As Double
        Public Property BottomMargin As Double
        Public Property Orientation As Object
        Public Property CenterHorizontally As Boolean
        Public Property PrintTitleRows As String
        Public Property CenterFooter As String
    End Class
End Namespace
