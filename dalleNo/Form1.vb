' Main window of a Windows Forms application: on load it reads database settings from an INI file
' next to the executable, prepares the database connection and builds one large button per root
' command. A root button either opens a screen directly or fills a side panel with sub-command
' buttons, and every chosen screen id goes through OnComandoSelected, which swaps the one embedded
' screen in pnlBody or shows a separate search window. The embedded grid screens raise export and
' print events that land in the shared FuncExportExcel and FuncImprimir. For printing, the title
' and logo pass through two form fields that the header drawing reads.
Imports System.Windows.Forms
Imports System.Drawing
Imports isiKernel2020
Imports eldeVia
Imports isiWmsInventarios
Imports renviLia
Imports ixroVia

Public Class Form1

#Region "Variaveis"

    ''' <summary>
    ''' Created together with Form1 and shown as a separate window rather than inside pnlBody.
    ''' </summary>
    Private frmPesqDocumentos As New FrmPesqDocumentos
    ''' <summary>
    ''' WithEvents lets the Handles clauses below follow whichever instance is assigned last, so
    ''' each new screen built in OnComandoSelected gets its export and print handlers without
    ''' AddHandler.
    ''' </summary>
    Private WithEvents frmViewInventarios As FrmViewInventarios
    Private WithEvents frmViewPreparacoes As FrmViewPreparacoes

    Private WithEvents frmInvContagens As FrmInvContagens

    Private frmInvParametros As FrmEditParametros

    Private frmSqlServer As FrmConfigSqlServer
    Private frmApi100c As FrmConfigApi100C
    Private frmIntegrador100c As FrmConfigIntegrador100C
    ''' <summary>
    ''' Same reuse pattern as frmPesqDocumentos: one instance is kept until its window is closed and
    ''' disposed.
    ''' </summary>
    Dim frmPesqDoc100c As New FrmPesqDoc100c

    Private WithEvents frmViewOperacoes As FrmViewOperacoes
    Private WithEvents frmViewLeituras As FrmViewLeituras
    Private mConn As DbXRTLConnector
    Private mDocSearch As New DocSearch
    Private mCurrentUserId As String
    ''' <summary>
    ''' The year is taken once, when Form1 is constructed, and the same text is used in the status
    ''' bar and in every printed footer.
    ''' </summary>
    Private mCopyright As String = "© Copyright 2005 - " & Year(Now) & "   LorveNo, Lda"
    Private mWebsite As String = "http://www.lorveno.example/"
    Private mConfigName As String = "dalleNo.INI"
    ''' <summary>
    ''' Filled in Form1_Load; the configuration screens and some view screens receive it, so
    ''' commands must not run before Load.
    ''' </summary>
    Private mConfigPathAndName As String = String.Empty

    ''' <summary>
    ''' These two fields are shared print state: each PrintGrid handler sets them just before
    ''' calling FuncImprimir, and pd_DrawGridPrintHeader reads them.
    ''' </summary>
    Private mPrinterTitulo As String = String.Empty
    Private mPrinterLogoFile As String = String.Empty

    ''' <summary>
    ''' Only one embedded screen lives in pnlBody at a time: the current one is disposed first, then
    ''' the chosen one is added and docked to fill.
    ''' </summary>
    Private Sub OnComandoSelected(ByVal CommandId As String)

        'eliminar form corrente da pnlBody
        If pnlBody.Controls.Count > 0 Then
            ' Disposing a child control also removes it from pnlBody.Controls, so after this the
            ' panel is empty and the new screen becomes Controls(0) again.
            pnlBody.Controls(0).Dispose()
        End If

        Select Case CommandId
            ' For ids "0", "1" and "3" nothing is built, so after the clearing above the body
            ' stays empty.
            Case "0"
            Case "1"
            Case "3"
            Case "4"

                ' This search form is created with Form1 and shown as its own window, so
                ' repeated use reuses the same instance until that window is closed.
                If frmPesqDocumentos.IsDisposed Then frmPesqDocumentos = New FrmPesqDocumentos
                ' The connection string comes from the HelpDb values that Form1_Load stored, which
                ' is why Load has to run before any command.
                frmPesqDocumentos.mConnectionString = HelpDb.DbSysBuildConnectionString
                frmPesqDocumentos.mUser = mCurrentUserId
                frmPesqDocumentos.Visible = True

            Case "5.1"

                ' Each embedded screen follows the same steps: TopLevel is set to False before the
                ' form is added to the panel, because WinForms does not allow a top-level form to
                ' be a child control. The border is then removed and the form is docked to fill
                ' the body.
                frmViewInventarios = New FrmViewInventarios(HelpDb.DbSysBuildConnectionString)
                frmViewInventarios.TopLevel = False
                pnlBody.Controls.Add(frmViewInventarios)
                frmViewInventarios.FormBorderStyle = FormBorderStyle.None
                frmViewInventarios.Dock = DockStyle.Fill
                frmViewInventarios.Visible = True
                frmViewInventarios.Show()

            Case "5.2"

                frmInvContagens = New FrmInvContagens(HelpDb.DbSysBuildConnectionString, mConfigPathAndName)
                frmInvContagens.TopLevel = False
                pnlBody.Controls.Add(frmInvContagens)
                frmInvContagens.FormBorderStyle = FormBorderStyle.None
                frmInvContagens.Dock = DockStyle.Fill
                frmInvContagens.Visible = True
                frmInvContagens.Show()

            Case "5.3"

                frmViewPreparacoes = New FrmViewPreparacoes(HelpDb.DbSysBuildConnectionString, mConfigPathAndName)
                frmViewPreparacoes.TopLevel = False
                pnlBody.Controls.Add(frmViewPreparacoes)
                frmViewPreparacoes.FormBorderStyle = FormBorderStyle.None
                frmViewPreparacoes.Dock = DockStyle.Fill
                frmViewPreparacoes.Visible = True
                frmViewPreparacoes.Show()

            Case "6.1"

                frmSqlServer = New FrmConfigSqlServer(mConfigPathAndName)
                frmSqlServer.TopLevel = False
                pnlBody.Controls.Add(frmSqlServer)
                frmSqlServer.FormBorderStyle = FormBorderStyle.None
                frmSqlServer.Dock = DockStyle.Fill
                frmSqlServer.Visible = True
                frmSqlServer.Show()

            Case "6.2"

                frmApi100c = New FrmConfigApi100C(mConfigPathAndName)
                frmApi100c.TopLevel = False
                pnlBody.Controls.Add(frmApi100c)
                frmApi100c.FormBorderStyle = FormBorderStyle.None
                frmApi100c.Dock = DockStyle.Fill
                frmApi100c.Visible = True
                frmApi100c.Show()

                frmApi100c.Visible = True

            Case "6.3"

                frmInvParametros = New FrmEditParametros(HelpDb.DbSysBuildConnectionString)
                frmInvParametros.TopLevel = False
                pnlBody.Controls.Add(frmInvParametros)
                frmInvParametros.FormBorderStyle = FormBorderStyle.None
                frmInvParametros.Dock = DockStyle.Fill
                frmInvParametros.Visible = True
                frmInvParametros.Show()

                frmInvParametros.Visible = True

            Case "992"

                ' Unlike the other ids, this one leaves pnlBody empty and shows a separate window
                ' instead.
                If frmPesqDoc100c.IsDisposed Then frmPesqDoc100c = New FrmPesqDoc100c
                frmPesqDoc100c.Visible = True

            Case "7.1"

                frmViewOperacoes = New FrmViewOperacoes(HelpDb.DbSysBuildConnectionString)
                frmViewOperacoes.TopLevel = False
                pnlBody.Controls.Add(frmViewOperacoes)
                frmViewOperacoes.FormBorderStyle = FormBorderStyle.None
                frmViewOperacoes.Dock = DockStyle.Fill
                frmViewOperacoes.Visible = True
                frmViewOperacoes.Show()

            Case "7.2"

                frmViewLeituras = New FrmViewLeituras(HelpDb.DbSysBuildConnectionString)
                frmViewLeituras.TopLevel = False
                pnlBody.Controls.Add(frmViewLeituras)
                frmViewLeituras.FormBorderStyle = FormBorderStyle.None
                frmViewLeituras.Dock = DockStyle.Fill
                frmViewLeituras.Visible = True
                frmViewLeituras.Show()

        End Select

    End Sub

#End Region

#Region "Form methods"

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim mExePath As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase)
        ' CodeBase is a URI, so GetDirectoryName returns a path starting with "file:\" on Windows
        ' and "file:" under Mono; removing that prefix leaves a plain folder path for the INI file.
        mExePath = mExePath.Replace("file:\", "").Replace("file:", "")

        ' The INI file is expected in the executable's own folder, for example a program folder
        ' plus the INI name.
        mConfigPathAndName = mExePath & "\" & mConfigName

        'Current user
        mCurrentUserId = Environment.UserName

        'sys files
        Dim cfg As New IniFile(mConfigPathAndName)
        ' All four connection values come from the "Ligação" section of the INI file.
        Dim mServer As String = cfg.Read("Servidor", "Ligação")
        Dim mDb As String = cfg.Read("Basedados", "Ligação")
        Dim mUser As String = cfg.Read("Utilizador", "Ligação")
        Dim mPass As String = cfg.Read("PassWord", "Ligação")
        ' These values are stored on HelpDb before any screen opens, because every screen receives
        ' HelpDb.DbSysBuildConnectionString rather than these locals.
        HelpDb.DbServer = mServer
        HelpDb.DbDataBase = mDb
        HelpDb.DbUserId = mUser
        HelpDb.DbPassword = mPass

        'microsoft sql server
        mConn = New DbXRTLConnector(mServer, mDb, mUser, mPass)
        ' This runs once at startup, before the command buttons exist, so the user cannot open a
        ' screen before it finishes.
        mConn.SysCreateTables()

        'Builds
        ComandosBuild()
        ' Both status bar panels open the same address when clicked. See the two handlers below.
        StatusBarAdvPanel1.Text = mCopyright
    End Sub
    Private Sub StatusBarAdvPanel1_MouseClick(sender As Object, e As MouseEventArgs) Handles StatusBarAdvPanel1.MouseClick
        Desktop.Abrir(mWebsite)
    End Sub
    Private Sub StatusBarAdvPanel2_MouseClick(sender As Object, e As MouseEventArgs) Handles StatusBarAdvPanel2.MouseClick
        Desktop.Abrir(mWebsite)
    End Sub
    ''' <summary>
    ''' Builds one button per entry in Comandos.ListaComandos, in list order. The command id goes in
    ''' Tag, and ComandoButtonAdv1_Click reads it back from there.
    ''' </summary>
    Private Sub ComandosBuild()
        Dim comandos As New Comandos
        For Each cmd As Comando In comandos.ListaComandos
            Dim btAdv1 As New Syncfusion.Windows.Forms.ButtonAdv
            btAdv1.BackColor = System.Drawing.Color.FromArgb(103, 103, 103)
            btAdv1.BeforeTouchSize = New System.Drawing.Size(145, 81)
            btAdv1.FlatAppearance.BorderSize = 0
            btAdv1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            btAdv1.ForeColor = System.Drawing.SystemColors.ButtonFace
            btAdv1.IsBackStageButton = False
            btAdv1.KeepFocusRectangle = False
            ' Buttons are stacked by counting the ones already added. The first is placed at y 0,
            ' the second at 81, the third at 162, each 81 pixels high.
            btAdv1.Location = New System.Drawing.Point(0, (pnlCommands.Controls.Count * 81))
            btAdv1.Name = cmd.Name
            btAdv1.Size = New System.Drawing.Size(145, 81)
            btAdv1.TabIndex = pnlCommands.Controls.Count
            btAdv1.Tag = cmd.Id
            btAdv1.Text = cmd.Caption
            btAdv1.ImageList = ImageList2
            btAdv1.ImageIndex = cmd.ImageIndex
            btAdv1.TextImageRelation = TextImageRelation.ImageAboveText
            AddHandler btAdv1.Click, AddressOf ComandoButtonAdv1_Click
            pnlCommands.Controls.Add(btAdv1)
        Next

    End Sub
    ''' <summary>
    ''' A root with sub-commands lists them in pnlSubCommands; one without opens its own screen.
    ''' </summary>
    Private Sub ComandoButtonAdv1_Click(sender As Object, e As EventArgs)
        Dim oButton As Syncfusion.Windows.Forms.ButtonAdv = sender
        Dim comandos As New Comandos
        ' The Comandos indexer, called with a root id, gives that command's sub-commands. An empty
        ' list means the root opens its screen directly.
        Dim subComandos As List(Of Comando) = comandos(oButton.Tag.ToString)
        If subComandos.Count = 0 Then
            OnComandoSelected(oButton.Tag.ToString)
            Exit Sub
        End If
        ' The loop runs backwards because each Dispose removes a control from the collection and
        ' shifts later indexes down. btBase is kept, because it is the template whose colour,
        ' font, size and alignment every sub-button copies.
        For i As Integer = pnlSubCommands.Controls.Count - 1 To 0 Step -1
            If pnlSubCommands.Controls(i) IsNot btBase Then pnlSubCommands.Controls(i).Dispose()
        Next
        For Each cmd As Comando In subComandos
            Dim btSub As New Syncfusion.Windows.Forms.ButtonAdv
            btSub.BackColor = btBase.BackColor
            btSub.FlatAppearance.BorderSize = 0
            btSub.FlatStyle = btBase.FlatStyle
            btSub.Font = btBase.Font
            btSub.TextAlign = btBase.TextAlign
            ' btBase stays in the panel, so Count - 1 counts only the sub-buttons. With a btBase
            ' height of 40, the first sub-button lands at y 0 and the second at y 40.
            btSub.Location = New System.Drawing.Point(0, (pnlSubCommands.Controls.Count - 1) * btBase.Height)
            btSub.Size = btBase.Size
            btSub.Name = cmd.Name
            btSub.Tag = cmd.Id
            btSub.Text = cmd.Caption
            AddHandler btSub.Click, AddressOf SubComandoButtonAdv_Click
            pnlSubCommands.Controls.Add(btSub)
        Next
        pnlSubCommands.Visible = True
    End Sub
    ''' <summary>
    ''' Highlights the clicked sub-button and opens its screen through OnComandoSelected.
    ''' </summary>
    Private Sub SubComandoButtonAdv_Click(sender As Object, e As EventArgs)

        'efeito
        Dim oButton As Syncfusion.Windows.Forms.ButtonAdv
        'buttons de opcoes
        For Each ctrl As Control In pnlSubCommands.Controls
            ' TypeName gives the bare class name, so every ButtonAdv in the panel, btBase
            ' included, has its colour reset. Only the clicked button keeps the highlight set
            ' below.
            Dim nomeTipo As String = TypeName(ctrl)
            If nomeTipo = "ButtonAdv" Then
                ctrl.BackColor = btBase.BackColor
            End If
        Next
        oButton = sender
        oButton.BackColor = System.Drawing.Color.FromArgb(66, 131, 222)

        OnComandoSelected(oButton.Tag.ToString)

    End Sub

#End Region

#Region "Form Inventario Referências Stock"

    ''' <summary>
    ''' The handlers for the five embedded grid screens are identical. Export goes straight to
    ''' FuncExportExcel, and print first stores the screen's title and logo path so FuncImprimir can
    ''' capture them.
    ''' </summary>
    Private Sub frmViewInventarios_ExportGridToExcel(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl) Handles frmViewInventarios.ExportGridToExcel
        FuncExportExcel(grd)
    End Sub
    Private Sub frmViewInventarios_PrintGrid(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl, titulo As String, imagem As String) Handles frmViewInventarios.PrintGrid
        mPrinterTitulo = titulo
        mPrinterLogoFile = imagem
        FuncImprimir(grd)
    End Sub

#End Region

#Region "Form Operações"

    Private Sub frmViewOperacoes_ExportGridToExcel(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl) Handles frmViewOperacoes.ExportGridToExcel
        FuncExportExcel(grd)
    End Sub
    Private Sub frmViewOperacoes_PrintGrid(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl, titulo As String, imagem As String) Handles frmViewOperacoes.PrintGrid
        mPrinterTitulo = titulo
        mPrinterLogoFile = imagem
        FuncImprimir(grd)
    End Sub

#End Region

#Region "Form Leituras"

    Private Sub frmViewLeituras_ExportGridToExcel(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl) Handles frmViewLeituras.ExportGridToExcel
        FuncExportExcel(grd)
    End Sub
    Private Sub frmViewLeituras_PrintGrid(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl, titulo As String, imagem As String) Handles frmViewLeituras.PrintGrid
        mPrinterTitulo = titulo
        mPrinterLogoFile = imagem
        FuncImprimir(grd)
    End Sub

#End Region

#Region "Controle de Contagens - Inventário"

    Private Sub frmInvContagens_ExportGridToExcel(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl) Handles frmInvContagens.ExportGridToExcel
        FuncExportExcel(grd)
    End Sub
    Private Sub frmInvContagens_PrintGrid(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl, titulo As String, imagem As String) Handles frmInvContagens.PrintGrid
        mPrinterTitulo = titulo
        mPrinterLogoFile = imagem
        FuncImprimir(grd)
    End Sub

#End Region

#Region "Preparação de Produtos"

    Private Sub frmViewPreparacoes_ExportGridToExcel(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl) Handles frmViewPreparacoes.ExportGridToExcel
        FuncExportExcel(grd)
    End Sub
    Private Sub frmViewPreparacoes_PrintGrid(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl, titulo As String, imagem As String) Handles frmViewPreparacoes.PrintGrid
        mPrinterTitulo = titulo
        mPrinterLogoFile = imagem
        FuncImprimir(grd)
    End Sub

#End Region

#Region "Export Excel and Print"

    ''' <summary>
    ''' The export runs only when the user confirms the save dialog. Any exception from the dialog,
    ''' the converter or opening the file is shown in a message box instead of being raised.
    ''' </summary>
    Public Sub FuncExportExcel(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl)

        'save
        Try
            Dim SaveFileDialog1 As New SaveFileDialog
            SaveFileDialog1.Filter = "Files(*.XLS)|*.XLS"
            SaveFileDialog1.AddExtension = True
            SaveFileDialog1.DefaultExt = ".XLS"
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK And SaveFileDialog1.CheckPathExists Then
                Dim converter As New Syncfusion.GroupingGridExcelConverter.GroupingGridExcelConverterControl
                With converter
                    .ExportBorders = True
                    .ExportStyle = False
                    .ExportPreviewRows = False
                    .ExportGroupPlusMinus = False
                    .ExportRecordPlusMinus = False
                    ' The grouping grid is written to the chosen file with borders only: styles,
                    ' preview rows and the group and record plus/minus markers are all turned off
                    ' above.
                    .GroupingGridToExcel(grd, SaveFileDialog1.FileName, Syncfusion.GridExcelConverter.ConverterOptions.Default)
                    .Dispose()


                    'open xls question
                    If MessageBox.Show("Pretende consultar o ficheiro xls?", "Exportação para Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        Desktop.Abrir(SaveFileDialog1.FileName)
                    End If
                End With

            End If
        Catch ex As Exception
            ' The outer message and, when present, the inner exception message are joined so that
            ' both reach the user.
            Dim sMsg As String = "Surgiram problemas na exportação para Excel." & vbCrLf
            sMsg &= ex.Message

            'dentro de inner exception tbm pode ter informação relevante
            If IsNothing(ex.InnerException) = False Then
                sMsg &= ex.InnerException.Message
            End If
            MsgBox(sMsg, MsgBoxStyle.Exclamation, "Exportação para Excel")
        End Try

    End Sub
    ''' <summary>
    ''' Builds a print document for the grid's table control and opens it in a preview window. Pages
    ''' are drawn only when the preview renders them, through the header and footer handlers
    ''' attached here.
    ''' </summary>
    Public Sub FuncImprimir(grd As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl)
        Try
            ' The grid's own print frame is turned off, so the lines drawn in
            ' pd_DrawGridPrintHeader are the only frame on the page.
            grd.TableModel.Properties.PrintFrame = False
            Dim pd As Syncfusion.GridHelperClasses.GridPrintDocumentAdv
            pd = New Syncfusion.GridHelperClasses.GridPrintDocumentAdv(grd.TableControl)
            pd.DefaultPageSettings.Margins = New System.Drawing.Printing.Margins(25, 25, 25, 25)
            pd.HeaderHeight = 70
            pd.FooterHeight = 50
            pd.ScaleColumnsToFitPage = True 'false for wider grids

            'Add to the existing event handlers. This allows to customize
            'additionally the header and footer for each page.
            ' Each document keeps the title and logo it was opened with, since its pages render later.
            Dim titulo As String = mPrinterTitulo
            Dim logo As String = mPrinterLogoFile
            ' The header handler reads the shared fields, so this lambda writes its own captured
            ' title and logo back into them before each header is drawn. Another grid printed
            ' while this preview is open therefore cannot change this document's header.
            AddHandler pd.DrawGridPrintHeader, Sub(s, ev)
                                                   mPrinterTitulo = titulo
                                                   mPrinterLogoFile = logo
                                                   pd_DrawGridPrintHeader(s, ev)
                                               End Sub
            AddHandler pd.DrawGridPrintFooter, AddressOf pd_DrawGridPrintFooter

            'Print Preview dialog
            Dim objPrintForm As New PrintPreviewDialog
            objPrintForm.Document = pd
            ' Show is not modal, so several previews can be open at once. That is why each
            ' document carries its own captured title and logo.
            objPrintForm.Show()
        Catch ex As Exception
            Dim sMsg As String = "Surgiram problemas impressão" & vbCrLf
            sMsg &= ex.Message

            'dentro de inner exception tbm pode ter informação relevante
            If IsNothing(ex.InnerException) = False Then
                sMsg &= ex.InnerException.Message
            End If
            MsgBox(sMsg, MsgBoxStyle.Exclamation, "Impressão")
        End Try

    End Sub
    Private Sub pd_DrawGridPrintHeader(ByVal sender As Object, ByVal e As Syncfusion.GridHelperClasses.GridPrintHeaderFooterTemplateArgs)
        Dim rc As Rectangle = e.DrawRectangle

        ' An empty logo path skips the image, and only the title and rules are drawn.
        If mPrinterLogoFile.Length > 0 Then
            'Draw logo size
            Dim drawingSize As New SizeF(rc.Width / 3, rc.Height * 0.8F)
            Dim drawingLogo As New PointF(e.DrawRectangle.Width - drawingSize.Width - 20, rc.Y + 5)
            Dim bmpLogo As New Bitmap(mPrinterLogoFile)
            e.Graphics.DrawImage(bmpLogo, New RectangleF(drawingLogo, drawingSize))
            bmpLogo.Dispose()
        End If

        'titulo
        Dim penColor As System.Drawing.Color = Color.FromArgb(44, 71, 120)
        Dim solidBrush As New SolidBrush(penColor)
        Dim font As New Font("Helvetica", 20, FontStyle.Bold)
        Dim format As New StringFormat
        format.Alignment = StringAlignment.Near
        format.LineAlignment = StringAlignment.Near
        ' The title starts 20 pixels right of and below the header's top-left corner, with near
        ' alignment. It is drawn before the rules.
        e.Graphics.DrawString(mPrinterTitulo, font, solidBrush, New RectangleF((rc.Location.X + 20), (rc.Location.Y + 20), e.DrawRectangle.Width, e.DrawRectangle.Height), format)

        Dim p As Pen = New Pen(Color.DarkBlue, 0.8)
        ' Two thin rules are drawn at the top (offsets 2 and 5) and two at the bottom (8 and 5
        ' pixels up), giving a double line above and below the header.
        e.Graphics.DrawLine(p, New Point(rc.Left, rc.Top + 2), New Point(rc.Right, rc.Top + 2))
        e.Graphics.DrawLine(p, New Point(rc.Left, rc.Top + 5), New Point(rc.Right, rc.Top + 5))
        e.Graphics.DrawLine(p, New Point(rc.Left, rc.Bottom - 8), New Point(rc.Right, rc.Bottom - 8))
        e.Graphics.DrawLine(p, New Point(rc.Left, rc.Bottom - 5), New Point(rc.Right, rc.Bottom - 5))

        font.Dispose()
        solidBrush.Dispose()
        format.Dispose()
        p.Dispose()
    End Sub
    Sub pd_DrawGridPrintFooter(ByVal sender As Object, ByVal e As Syncfusion.GridHelperClasses.GridPrintHeaderFooterTemplateArgs)

        Dim rc As Rectangle = e.DrawRectangle

        Dim format As New StringFormat()
        'Copyright centered on each page.
        format.LineAlignment = StringAlignment.Center
        format.Alignment = StringAlignment.Center
        Dim font11 As New Font("Helvetica", 8)
        Dim brush As New SolidBrush(Color.Black)

        e.Graphics.DrawString(mCopyright, font11, brush, Syncfusion.Windows.Forms.Grid.GridUtil.CenterPoint(rc), format)

        'Paginas
        format.LineAlignment = StringAlignment.Far
        format.Alignment = StringAlignment.Far
        ' With Far alignment the point is the bottom-right end of the text, so a string such as
        ' "Pág. 2 de 5" ends 100 pixels left of and 20 pixels above the footer's bottom-right
        ' corner.
        e.Graphics.DrawString(String.Format("Pág. {0} de {1}", e.PageNumber.ToString, e.PageCount.ToString), font11, brush, New Point(rc.Right - 100, rc.Bottom - 20), format)

        format.Dispose()
        font11.Dispose()
        brush.Dispose()

    End Sub

#End Region

End Class
