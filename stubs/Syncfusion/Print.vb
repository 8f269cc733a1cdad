' Stand-in for the Syncfusion grid printing and Excel export (paid, not served): prints a grid's
' shown columns and rows page by page, and writes them to an .xls workbook through NPOI.
Imports System.Drawing.Printing
Imports Syncfusion.Windows.Forms.Grid.Grouping

Namespace Syncfusion.GridHelperClasses
    Public Class GridPrintHeaderFooterTemplateArgs
        Inherits EventArgs
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property DrawRectangle As Rectangle
        Public ReadOnly Property PageNumber As Integer
        Public ReadOnly Property PageCount As Integer
        Friend Sub New(ByVal g As Graphics, ByVal rect As Rectangle, ByVal page As Integer, ByVal count As Integer)
            Graphics = g
            DrawRectangle = rect
            PageNumber = page
            PageCount = count
        End Sub
    End Class

    ''' <summary>
    ''' Prints the grid as it shows it: header texts, then every record, as many per page as fit
    ''' between the header and footer bands.
    ''' </summary>
    Public Class GridPrintDocumentAdv
        Inherits PrintDocument
        Public Event DrawGridPrintHeader(ByVal sender As Object, ByVal e As GridPrintHeaderFooterTemplateArgs)
        Public Event DrawGridPrintFooter(ByVal sender As Object, ByVal e As GridPrintHeaderFooterTemplateArgs)
        Public Property HeaderHeight As Integer
        Public Property FooterHeight As Integer
        Public Property ScaleColumnsToFitPage As Boolean
        Private ReadOnly mGrid As GridGroupingControl
        Private mColumns As List(Of GridColumnDescriptor)
        Private mRows As List(Of String())
        Private mPage As Integer
        Private mPageCount As Integer
        Private ReadOnly mFont As New Font("Helvetica", 8)
        Private Const RowHeight As Integer = 18

        Public Sub New(ByVal tableControl As GridTableControl)
            mGrid = tableControl.GroupingControl
        End Sub

        Private Function RowsPerPage(ByVal bounds As Rectangle) As Integer
            Return Math.Max(1, (bounds.Height - HeaderHeight - FooterHeight) \ RowHeight - 1)
        End Function

        Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
            MyBase.OnBeginPrint(e)
            mColumns = mGrid.ShownColumns()
            mRows = mGrid.ShownRows()
            mPage = 0
            Dim ps As PageSettings = DefaultPageSettings
            Dim b As New Rectangle(ps.Margins.Left, ps.Margins.Top, ps.Bounds.Width - ps.Margins.Left - ps.Margins.Right, ps.Bounds.Height - ps.Margins.Top - ps.Margins.Bottom)
            mPageCount = Math.Max(1, CInt(Math.Ceiling(mRows.Count / RowsPerPage(b))))
        End Sub

        Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            Dim b As Rectangle = e.MarginBounds
            mPage += 1
            Dim g As Graphics = e.Graphics
            If Not PrintController.IsPreview Then
                ' Mono's printer graphics place text in points and lines in hundredths of an
                ' inch; in points scaled to hundredths, both land where they are drawn.
                g.PageUnit = GraphicsUnit.Point
                g.ScaleTransform(0.72F, 0.72F)
            End If
            If HeaderHeight > 0 Then RaiseEvent DrawGridPrintHeader(Me, New GridPrintHeaderFooterTemplateArgs(g, New Rectangle(b.Left, b.Top, b.Width, HeaderHeight), mPage, mPageCount))

            Dim widths As New List(Of Single)
            For i As Integer = 0 To mColumns.Count - 1
                widths.Add(mGrid.ShownWidth(i))
            Next
            Dim total As Single = widths.Sum()
            If ScaleColumnsToFitPage AndAlso total > 0 Then
                For i As Integer = 0 To widths.Count - 1
                    widths(i) = widths(i) * b.Width / total
                Next
            End If
            Dim y As Single = b.Top + HeaderHeight
            Using bold As New Font(mFont, FontStyle.Bold)
                DrawRow(g, mColumns.Select(Function(c) c.HeaderText).ToArray(), widths, b.Left, y, bold, Brushes.Gainsboro)
            End Using
            y += RowHeight
            Dim perPage As Integer = RowsPerPage(b)
            Dim first As Integer = (mPage - 1) * perPage
            For r As Integer = first To Math.Min(first + perPage, mRows.Count) - 1
                DrawRow(g, mRows(r), widths, b.Left, y, mFont, Nothing)
                y += RowHeight
            Next
            If FooterHeight > 0 Then RaiseEvent DrawGridPrintFooter(Me, New GridPrintHeaderFooterTemplateArgs(g, New Rectangle(b.Left, b.Bottom - FooterHeight, b.Width, FooterHeight), mPage, mPageCount))
            e.HasMorePages = mPage < mPageCount
        End Sub

        Private Sub DrawRow(ByVal g As Graphics, ByVal texts As String(), ByVal widths As List(Of Single), ByVal x As Single, ByVal y As Single, ByVal font As Font, ByVal back As Brush)
            For i As Integer = 0 To texts.Length - 1
                Dim cell As New RectangleF(x, y, widths(i), RowHeight)
                If back IsNot Nothing Then g.FillRectangle(back, cell)
                g.DrawRectangle(Pens.Silver, cell.X, cell.Y, cell.Width, cell.Height)
                ' Drawn at a point and cut to the cell's width.
                Dim t As String = texts(i)
                While t.Length > 0 AndAlso g.MeasureString(t, font).Width > widths(i) - 4
                    t = t.Substring(0, t.Length - 1)
                End While
                g.DrawString(t, font, Brushes.Black, x + 2, y + 3)
                x += widths(i)
            Next
        End Sub
    End Class
End Namespace

Namespace Syncfusion.GridExcelConverter
    Public Enum ConverterOptions
        [Default] = 0
        Visible = 1
    End Enum
End Namespace

Namespace Syncfusion.GroupingGridExcelConverter
    ''' <summary>
    ''' Writes a grid's shown columns and rows to an .xls workbook: a header row, then a row per
    ''' record with the text the grid shows.
    ''' </summary>
    Public Class GroupingGridExcelConverterControl
        Inherits Component
        Public Property ExportBorders As Boolean
        ''' <summary>
        ''' ExportStyle, ExportPreviewRows, ExportGroupPlusMinus and ExportRecordPlusMinus are
        ''' stored but never read in this stub, so each cell gets only its text and the optional
        ''' thin border, unlike Syncfusion, where these settings change what is exported.
        ''' </summary>
        Public Property ExportStyle As Boolean
        Public Property ExportPreviewRows As Boolean
        Public Property ExportGroupPlusMinus As Boolean
        Public Property ExportRecordPlusMinus As Boolean

        Public Sub GroupingGridToExcel(ByVal grid As GridGroupingControl, ByVal fileName As String)
            GroupingGridToExcel(grid, fileName, Syncfusion.GridExcelConverter.ConverterOptions.Default)
        End Sub

        ''' <summary>
        ''' The options argument is never read in this stub, so Default and Visible both write the
        ''' same shown columns and rows, unlike Syncfusion, where Visible limits the export to what
        ''' the grid shows.
        ''' </summary>
        Public Sub GroupingGridToExcel(ByVal grid As GridGroupingControl, ByVal fileName As String, ByVal options As Syncfusion.GridExcelConverter.ConverterOptions)
            Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
            Dim sheet As NPOI.SS.UserModel.ISheet = book.CreateSheet("Sheet1")
            Dim style As NPOI.SS.UserModel.ICellStyle = book.CreateCellStyle()
            If ExportBorders Then
                style.BorderTop = NPOI.SS.UserModel.BorderStyle.Thin
                style.BorderBottom = NPOI.SS.UserModel.BorderStyle.Thin
                style.BorderLeft = NPOI.SS.UserModel.BorderStyle.Thin
                style.BorderRight = NPOI.SS.UserModel.BorderStyle.Thin
            End If
            Dim rows As New List(Of String()) From {grid.ShownColumns().Select(Function(c) c.HeaderText).ToArray()}
            rows.AddRange(grid.ShownRows())
            For r As Integer = 0 To rows.Count - 1
                Dim xr As NPOI.SS.UserModel.IRow = sheet.CreateRow(r)
                For c As Integer = 0 To rows(r).Length - 1
                    Dim cell As NPOI.SS.UserModel.ICell = xr.CreateCell(c)
                    cell.SetCellValue(rows(r)(c))
                    cell.CellStyle = style
                Next
            Next
            Using fs As New IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.Write)
                book.Write(fs)
            End Using
        End Sub
    End Class
End Namespace
