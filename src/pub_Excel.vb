Imports Microsoft.Office.Interop.Excel
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Reflection
''' <summary>
''' Writes a DataTable to a new Excel worksheet through COM. OutExec runs the whole flow, and the
''' private helpers each format one part of the sheet.
''' </summary>
Module pub_Excel
    ''' <summary>
    ''' Replaced on every OutExec call. PageSet reads it for centimetre-to-point conversion.
    ''' </summary>
    Private xlApp As excel.Application
    ''' <summary>
    ''' 输出excel
    ''' </summary>
    ''' <param name="CmainTit">主标题内容</param>
    ''' <param name="mainH">主标题高度</param>
    ''' <param name="FontSize">主标题字体大小</param>
    ''' <param name="Merge">需要合并单元格</param>
    ''' <param name="MergeName">要合并单元格的内容</param>
    ''' <param name="ColName">各栏标题内容</param>
#Region "公用方法"
    ''' <summary>
    ''' ColW must be at least as long as ColName, and its zero entries are overwritten in the
    ''' caller's array. Each Merge row is (top row, left column, bottom row, right column), and
    ''' MergeName(i) is written to that row's top-left cell. DataTable columns before colStart are
    ''' not copied.
    ''' </summary>
    Public Sub OutExec(ByVal CmainTit As String, ByVal mainH As Integer, ByVal FontSize As Integer, ByVal Merge(,) As Integer, ByVal MergeRow As Integer, ByVal MergeName() As String, ByVal ColName() As String, ByVal ColW() As Integer, ByVal dt As System.Data.DataTable, ByVal colStart As Integer, ByVal saveFileName As String)
        xlApp = New excel.Application
        xlApp.Visible = False
        xlApp.DisplayAlerts = False
        Dim xlsheet As Worksheet = xlApp.Workbooks.Add(XlWBATemplate.xlWBATWorksheet).Worksheets(1)
        Dim c As Integer = ColName.Length

        报表.Prog.Maximum = dt.Rows.Count

        Dim Wleft As Integer = 0
        Dim W As Integer = 0
        Dim nowW As Integer

        ' Fixed widths are summed into Wleft up to the first zero entry. That column and every
        ' later one get (70 − Wleft)/(remaining + 1), raised to at least the previous width. If
        ' the total passes 70, the widths are recomputed against 120 without that floor. Example:
        ' ColW {10,20,0,0} gives Wleft 30 and CInt(40/3)=13, raised to 20, so the total is 70 and
        ' stays portrait. ColW {30,30,0,0} gives a 30 floor and a total of 90, so the widths
        ' become CInt(60/3)=20 each.
        For i = 0 To ColName.Length - 1
            If ColW(i) = 0 Then
                Dim maxW As Integer = 0
                If i > 0 Then maxW = ColW(i - 1)

                nowW = CInt((70 - Wleft) / (ColName.Length - i + 1))
                If nowW < maxW Then nowW = maxW
                For j = i To ColName.Length - 1
                    ColW(j) = nowW
                    W += nowW
                Next

                If Wleft + W > 70 Then
                    W = 0
                    nowW = CInt((120 - Wleft) / (ColName.Length - i + 1))
                    For j = i To ColName.Length - 1
                        ColW(j) = nowW
                        W += nowW
                    Next
                End If
                Exit For
            Else
                Wleft += ColW(i)
            End If
        Next

        ' These rows repeat at the top of each printed page: the title and header, plus the
        ' merged-header row when Merge is given.
        Dim pg = IIf(Merge Is Nothing, "$1:$2", "$1:$3")
        ' Excel orientation 2 is landscape and 1 is portrait. Landscape is chosen when the total
        ' width exceeds 70.
        PageSet(xlsheet, IIf(Wleft + W > 70, 2, 1), pg)
        mainTit(xlsheet, CmainTit, c, mainH, FontSize)
        ' Header row index. Data starts on the row below it.
        Dim nowr As Integer = IIf(Merge Is Nothing, 2, 3)
        setColWidth(xlsheet, ColName, ColW, nowr)
        If Not Merge Is Nothing Then
            For i = 0 To MergeName.Length - 1
                xlsheet.Cells(Merge(i, 0), Merge(i, 1)) = MergeName(i)
            Next
            CellMerge(xlsheet, Merge)
        End If
        Dim drw As System.Data.DataRow()
        Try
            ' Rows are sorted by sx, then by 序号 if sx is missing, otherwise kept in table order.
            ' Select throws when the sort column does not exist.
            drw = dt.Select("1=1", "sx")
        Catch ex As Exception
            Try
                drw = dt.Select("1=1", "序号")
            Catch ex1 As Exception
                drw = dt.Select("1=1")
            End Try
        End Try

        Dim r = 0
        For Each dr As System.Data.DataRow In drw
            For c2 = colStart To dt.Columns.Count - 1
                ' DataTable column c2 maps to sheet column c2 − colStart + 1, with one COM call
                ' per cell.
                xlsheet.Cells(nowr + r + 1, c2 - colStart + 1) = dr(c2)
            Next
            r += 1
            报表.Prog.Value = r
        Next
        xlApp.Visible = True
        报表.Prog.Value = 0
        ' From the header row through the last data row: height 16, font 12 and right alignment
        ' from column 2 onward. Borders also cover column 1.
        SetMain(xlsheet, nowr, 16, 12, drw.Length, c, 1)
        ' With an empty name the workbook stays open and unsaved.
        If saveFileName <> "" Then
            xlsheet.SaveAs(saveFileName)
        End If


    End Sub
#End Region
#Region "私有方法"
    Private Sub PageSet(ByVal xlsheet As Worksheet, ByVal vh As Long, ByVal FixR As String)
        xlsheet.PageSetup.LeftMargin = xlApp.CentimetersToPoints(1)
        xlsheet.PageSetup.RightMargin = xlApp.CentimetersToPoints(1)
        xlsheet.PageSetup.TopMargin = xlApp.CentimetersToPoints(2)
        xlsheet.PageSetup.BottomMargin = xlApp.CentimetersToPoints(2)
        xlsheet.PageSetup.Orientation = vh
        xlsheet.PageSetup.CenterHorizontally = True
        xlsheet.PageSetup.PrintTitleRows = FixR
        ' Footer codes: &P is the page number, &N is the page count, and &"font,style" switches
        ' fonts between the Chinese text and the digits.
        xlsheet.PageSetup.CenterFooter = "&""宋体,常规""第&""Arial,常规""&P&""宋体,常规""页（共&""Arial,常规""&N&""宋体,常规""页)"

    End Sub
    ''' <summary>
    ''' 标题设置
    ''' </summary>
    ''' <param name="xlsheet">工作表</param>
    ''' <param name="Tit">主标题内容</param>
    ''' <param name="nCol">列数</param>
    ''' <param name="nRowH">行高</param>
    ''' <param name="FSize">字体大小</param>
    ''' <remarks></remarks>
    Private Sub mainTit(ByVal xlsheet As Worksheet, ByVal Tit As String, ByVal nCol As Long, ByVal nRowH As Long, ByVal FSize As Long)

        xlsheet.Cells(1, 1) = Tit
        With xlsheet.Range(xlsheet.Cells(1, 1), xlsheet.Cells(1, nCol))
            .Merge()
            .HorizontalAlignment = XlHAlign.xlHAlignCenter
            .VerticalAlignment = XlHAlign.xlHAlignCenter
            .Font.Name = "宋体"
            .Font.Size = FSize
            .Font.Bold = True
            .RowHeight = nRowH
        End With

    End Sub
    ''' <summary>
    ''' 设置各列标题及列宽
    ''' </summary>
    ''' <param name="xlsheet">工作表</param>
    ''' <param name="cColTit">列标题数组</param>
    ''' <param name="nColW">列宽度数组</param>
    ''' <param name="nTitRow">标题行索引</param>
    ''' <remarks></remarks>
    Private Sub setColWidth(ByVal xlsheet As Worksheet, ByVal cColTit() As String, ByVal nColW() As Integer, ByVal nTitRow As Integer)
        For i = 0 To nColW.Length - 1
            ' Setting the width on a row-1 cell applies it to the whole column.
            xlsheet.Cells(1, i + 1).ColumnWidth = nColW(i)
            xlsheet.Cells(nTitRow, i + 1) = cColTit(i)
        Next
    End Sub

    Private Sub CellMerge(ByVal xlsheet As Worksheet, ByVal cell(,) As Integer)
        For i = 0 To cell.GetLength(0) - 1
            With xlsheet.Range(xlsheet.Cells(cell(i, 0), cell(i, 1)), xlsheet.Cells(cell(i, 2), cell(i, 3)))
                .Merge()
                .WrapText = True
            End With
        Next
    End Sub

    Private Sub SetMain(ByVal xlsheet As Worksheet, ByVal startRowIndex As Long, ByVal nRowH As Long, ByVal FSize As Long, ByVal L As Long, ByVal C As Long, Optional ByVal AlignLeft As Integer = 1)
        ' AlignLeft shifts the formatted range's first column, leaving the columns before it
        ' unformatted.
        With xlsheet.Range(xlsheet.Cells(startRowIndex, AlignLeft + 1), xlsheet.Cells(L + startRowIndex, C))
            .Font.Size = FSize
            .RowHeight = nRowH
            .HorizontalAlignment = XlHAlign.xlHAlignRight
            .VerticalAlignment = XlHAlign.xlHAlignCenter
        End With

        xlsheet.Range(xlsheet.Cells(startRowIndex, 1), xlsheet.Cells(L + startRowIndex, C)).Borders.Color = System.Drawing.Color.Black
    End Sub


#End Region

End Module
