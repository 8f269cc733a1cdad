Imports System.Drawing
Imports System.Drawing.Printing
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.GridHelperClasses

Public Class PrintExportTests
    ''' <summary>
    ''' Returns the GridGroupingControl itself, since printing and export work on that control
    ''' rather than on the DataGridView view other tests read.
    ''' </summary>
    Private Function OperacoesGrid(ByVal f As dalleNo.Form1) As GridGroupingControl
        Command(f, "Diagnósticos", "Operações")
        Return Find(Of GridGroupingControl)(f, "gridGroupingControl1")
    End Function

    <Fact>
    Public Sub ImprimirOpensAPreviewOfOnePageWithHeaderRowsAndFooter()
        Dim f As dalleNo.Form1 = StartMainForm()
        Try
            OperacoesGrid(f)
            Click(f, "Imprimir")
            Dim preview As PrintPreviewDialog = Application.OpenForms.OfType(Of PrintPreviewDialog)().Single()
            ' The document is taken before the preview closes, then printed again through a
            ' PreviewPrintController so its pages render to images without a printer.
            Dim doc As GridPrintDocumentAdv = CType(preview.Document, GridPrintDocumentAdv)
            preview.Close()
            Dim pages As New List(Of String)
            ' The footer handler records page/count for every page, so {"1/1"} means exactly one
            ' page and that its footer was drawn.
            AddHandler doc.DrawGridPrintFooter, Sub(s, e) pages.Add(e.PageNumber & "/" & e.PageCount)
            Dim controller As New PreviewPrintController
            doc.PrintController = controller
            doc.Print()
            Assert.Equal({"1/1"}, pages.ToArray())
            Dim page As Bitmap = CType(controller.GetPreviewPageInfo()(0).Image, Bitmap)
            ' Ink in the header band (title and rules), in the grid rows and in the footer band.
            Dim b As Rectangle = doc.DefaultPageSettings.Bounds
            ' Page coordinates are scaled to bitmap pixels by the bitmap-to-bounds ratio: with
            ' bounds 850 wide and a 1700-pixel bitmap, x = 100 reads pixel 200. Margins of 30
            ' units are skipped, and any pixel with brightness under 0.5 counts as ink.
            Dim inked = Function(y0 As Integer, y1 As Integer) Enumerable.Range(y0, y1 - y0).Any(Function(y) Enumerable.Range(30, b.Width - 60).Any(Function(x) page.GetPixel(x * page.Width \ b.Width, y * page.Height \ b.Height).GetBrightness() < 0.5))
            Assert.True(inked(30, 90))
            Assert.True(inked(100, 160))
            ' The footer band is measured from the page bottom, so it holds for any paper height.
            Assert.True(inked(b.Height - 70, b.Height - 30))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PrintingWithoutPreviewSendsThePagesToThePrinter()
        Dim f As dalleNo.Form1 = StartMainForm()
        Dim folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        ' PDF files are counted before printing, so any new file in the folder passes, whatever
        ' its name.
        Dim before As Integer = If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder, "*.pdf").Length, 0)
        Try
            Dim grid As GridGroupingControl = OperacoesGrid(f)
            Answering("OK", Sub() Call New eldeVia.SyncfusionHelper().GGC_Print(False, "Operações", "Copyright", grid))
            Dim deadline As Date = Now.AddSeconds(20)
            ' The file can appear after GGC_Print returns, so the folder is polled every 200 ms
            ' for up to 20 seconds.
            While Now < deadline AndAlso Not (IO.Directory.Exists(folder) AndAlso IO.Directory.GetFiles(folder, "*.pdf").Length > before)
                Threading.Thread.Sleep(200)
            End While
            Assert.True(IO.Directory.GetFiles(folder, "*.pdf").Length > before)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExportWritesTheShownColumnsAndLabelsToXls()
        Dim f As dalleNo.Form1 = StartMainForm()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".XLS")
        Try
            Dim grid As GridGroupingControl = OperacoesGrid(f)
            Call New eldeVia.SyncfusionHelper().GGC_ExportExcel(file, grid, f, False)
            Using fs As New IO.FileStream(file, IO.FileMode.Open)
                Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0)
                Assert.Equal("Nº", sheet.GetRow(0).GetCell(0).StringCellValue)
                Assert.Equal("Comando", sheet.GetRow(0).GetCell(2).StringCellValue)
                ' LastRowNum is zero-based and row 0 holds the headers, so with 5 records the rows
                ' run 0 to 5 and LastRowNum is 5.
                Assert.Equal(grid.Table.Records.Count, sheet.LastRowNum)
                Dim shown = View(f, "gridGroupingControl1").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(2).Value))
                Dim labels = Enumerable.Range(1, sheet.LastRowNum).Select(Function(r) sheet.GetRow(r).GetCell(2).StringCellValue)
                Assert.Equal(shown, labels)
                ' Each exported cell must look like digits, a hyphen and a word character, such as
                ' 2-Processada, so labels are exported rather than bare codes.
                Assert.All(labels, Sub(l) Assert.Matches("^\d+-\w", l))
            End Using
        Finally
            f.Close()
            IO.File.Delete(file)
        End Try
    End Sub
End Class
