' Exports a grouping grid to an Excel file, and prints or previews it with a custom header and
' footer. GGC_Print stores the title and licence text in the two private fields and attaches the
' two private draw handlers to a new print document. The document calls those handlers for each
' page as it renders, and they read the fields, so the fields hold whatever the last GGC_Print
' call set. Both public methods show their own errors in a message box and do not pass them to the
' caller.
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing

Public Class SyncfusionHelper
    ''' <summary>
    ''' When a parent form is given, it shows a wait cursor during the export; askpreview adds a
    ''' yes/no prompt that offers to open the written file.
    ''' </summary>
    Public Sub GGC_ExportExcel(ByVal sFileName As String, ByVal ggc As Global.Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl, ByVal frmparent As System.Windows.Forms.Form, ByVal askpreview As Boolean)
        Try
            If (frmparent IsNot Nothing) Then
                frmparent.Cursor = Cursors.WaitCursor
            End If
            ' The Using block disposes the converter as soon as the file is written, before any
            ' prompt appears.
            Using ggce As New Global.Syncfusion.GroupingGridExcelConverter.GroupingGridExcelConverterControl
                ggce.ExportBorders = True
                ggce.ExportStyle = False ' nao faz a cor a preto
                ' Preview rows and the group and record plus/minus markers are left out of the
                ' sheet.
                ggce.ExportPreviewRows = False
                ggce.ExportGroupPlusMinus = False
                ggce.ExportRecordPlusMinus = False
                ggce.GroupingGridToExcel(ggc, sFileName)
            End Using
            ' The cursor is reset before the prompt so the user answers with a normal cursor; the
            ' Finally block resets it again on the error path.
            If (frmparent IsNot Nothing) Then
                frmparent.Cursor = Cursors.Default
            End If
            If askpreview Then
                Dim cr As MsgBoxResult = MsgBox("Pretende consultar o ficheiro Excel?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Exportação para Excel")
                If cr = MsgBoxResult.Yes Then
                    ' The file opens in whatever program the desktop associates with its
                    ' extension.
                    isiKernel2020.Desktop.Abrir(sFileName)
                End If
            End If

        Catch ex As Exception
            ' Any failure, including one while opening the exported file, ends in this message
            ' with the full exception text, and nothing reaches the caller.
            MsgBox("Erro na exportação para Excel " + ex.ToString, MsgBoxStyle.Critical, "Exportação para Excel")
        Finally
            If Not frmparent Is Nothing Then
                frmparent.Cursor = Cursors.Default
            End If
        End Try
    End Sub

    Private mPrintTitulo As String = String.Empty
    Private mPrintLicensa As String = String.Empty


    ''' <summary>
    ''' Runs once for each printed page. It draws the stored title 20 units in from the header's
    ''' top-left corner, skipping it when the title is empty, then two thin rules near the top (2
    ''' and 5 below it) and two near the bottom (8 and 5 above it).
    ''' </summary>
    Private Sub GGC_DrawGridPrintHeader(sender As Object, e As Global.Syncfusion.GridHelperClasses.GridPrintHeaderFooterTemplateArgs)

        Try
            Dim bounds As Rectangle = e.DrawRectangle
            Dim MyFontBrush As New SolidBrush(Color.FromArgb(44, 71, 120))
            Dim MyFontTitle As New Font("Helvetica", 20, FontStyle.Bold)
            Dim DrawTitle As New StringFormat()
            DrawTitle.Alignment = StringAlignment.Near
            DrawTitle.LineAlignment = StringAlignment.Near
            If mPrintTitulo.Length > 0 Then
                e.Graphics.DrawString(mPrintTitulo, MyFontTitle, MyFontBrush, New RectangleF(bounds.Location.X + 20, bounds.Location.Y + 20, e.DrawRectangle.Width, e.DrawRectangle.Height), DrawTitle)
            End If

            Dim printPen As New Pen(Color.DarkBlue, 0.8F)
            e.Graphics.DrawLine(printPen, New Point(bounds.Left, bounds.Top + 2), New Point(bounds.Right, bounds.Top + 2))
            e.Graphics.DrawLine(printPen, New Point(bounds.Left, bounds.Top + 5), New Point(bounds.Right, bounds.Top + 5))
            e.Graphics.DrawLine(printPen, New Point(bounds.Left, bounds.Bottom - 8), New Point(bounds.Right, bounds.Bottom - 8))
            e.Graphics.DrawLine(printPen, New Point(bounds.Left, bounds.Bottom - 5), New Point(bounds.Right, bounds.Bottom - 5))

            ' The font, brush, format and pen are created again for every page and released after
            ' drawing.
            MyFontTitle.Dispose()
            MyFontBrush.Dispose()
            DrawTitle.Dispose()
            printPen.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Draws the stored licence text centred in the footer when it is not empty. It then draws the
    ''' page text anchored at a point 100 units left of and 20 up from the footer's bottom-right
    ''' corner; for the second of five pages this reads "pag. 2 of 5".
    ''' </summary>
    Private Sub GGC_DrawGridPrintFooter(sender As Object, e As Global.Syncfusion.GridHelperClasses.GridPrintHeaderFooterTemplateArgs)
        Try
            Dim bounds As Rectangle = e.DrawRectangle

            'draw text with the page number is drawed 
            Dim formatStyle As New StringFormat()
            formatStyle.LineAlignment = StringAlignment.Center
            formatStyle.Alignment = StringAlignment.Center


            Dim MyFontDef As New Font("Helvetica", 8)
            Dim MyStandardBrush As New SolidBrush(Color.Black)

            If (mPrintLicensa.Length > 0) Then
                e.Graphics.DrawString(mPrintLicensa, MyFontDef, MyStandardBrush, Global.Syncfusion.Windows.Forms.Grid.GridUtil.CenterPoint(bounds), formatStyle)
            End If

            ' The same StringFormat is reused: setting both alignments to Far makes the point
            ' given below the bottom-right corner of the page text.
            formatStyle.LineAlignment = StringAlignment.Far
            formatStyle.Alignment = StringAlignment.Far
            e.Graphics.DrawString(String.Format("pag. {0} of {1}", e.PageNumber, e.PageCount), MyFontDef, MyStandardBrush, New Point(bounds.Right - 100, bounds.Bottom - 20), formatStyle)

            formatStyle.Dispose()
            MyFontDef.Dispose()
            MyStandardBrush.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub GGC_Print(ByVal bPreview As Boolean, ByVal titulo As String, ByVal licenca As String, ByVal ggc As GridGroupingControl)
        Try

            ' The header and footer handlers read these fields while the document renders, so they
            ' must be set before printing or preview starts.
            mPrintTitulo = titulo
            mPrintLicensa = licenca


            ' Turns off the grid's own frame in the printed output.
            ggc.TableModel.Properties.PrintFrame = False

            Dim printDoc As New Global.Syncfusion.GridHelperClasses.GridPrintDocumentAdv(ggc.TableControl)
            printDoc.DefaultPageSettings.Margins = New Margins(25, 25, 25, 25)
            ' These heights size the e.DrawRectangle that the handlers receive; the title's
            ' 20-unit offset and the page text 20 units above the bottom both fall inside the 70
            ' and 50 set here.
            printDoc.HeaderHeight = 70
            printDoc.FooterHeight = 50
            ' Columns are scaled so the whole grid width fits across one page.
            printDoc.ScaleColumnsToFitPage = True

            ' Custom drawing to draw in the header of the document 
            AddHandler printDoc.DrawGridPrintHeader, AddressOf GGC_DrawGridPrintHeader

            ' Custom drawing to draw in the Footer of the document 
            AddHandler printDoc.DrawGridPrintFooter, AddressOf GGC_DrawGridPrintFooter

            ' Preview shows the document at once; otherwise the document prints only when the
            ' print dialog returns OK, so cancelling the dialog prints nothing.
            If bPreview Then
                Dim pdiag As New PrintPreviewDialog()
                pdiag.Document = printDoc
                pdiag.ShowDialog()
                pdiag.Dispose()
            Else
                Dim pd As New PrintDialog()
                pd.Document = printDoc
                If (pd.ShowDialog() = DialogResult.OK) Then
                    printDoc.Print()
                End If
                pd.Dispose()
            End If
            printDoc.Dispose()


        Catch ex As Exception
            ' Errors from building, previewing or printing the document are shown here, not
            ' raised.
            MsgBox("Erro ao Imprimir " + ex.ToString, MsgBoxStyle.Critical, "Imprimir")
        End Try

    End Sub
End Class
