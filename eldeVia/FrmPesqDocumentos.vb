' Lets a user build, save and run searches over sales commercial document headers.
' GridGroupingControl1 holds the query definition, one row per source column grouped by table,
' with alias, visibility, command and filter fields. Edits there are recorded in mAlterados by row
' Id so those rows draw in bold. GridGroupingControl2 shows the rows DocSearch returns for that
' definition, capped by the TrackBar value. The combo box lists the user's saved queries plus a
' base entry with Id 0; choosing one reloads the definition and reruns the search, while save and
' delete go through DocSearch and then FrmRefresh.
Option Explicit On

Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Grouping
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports System.Resources
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Configuration


Public Class FrmPesqDocumentos
    ''' <summary>
    ''' All data access goes through this object; FrmRefresh copies mConnectionString into it before
    ''' any query runs.
    ''' </summary>
    Private Search As DocSearch = New DocSearch
    Public mConnectionString As String = String.Empty
    ''' <summary>
    ''' Set by the caller; saved queries are read, inserted, checked and deleted under this user
    ''' name.
    ''' </summary>
    Public mUser As String = String.Empty
    ''' <summary>
    ''' Starts True so that binding the combo box during the first refresh does not trigger
    ''' CmdQueryLoad; FrmRefresh clears it once both setup steps finish.
    ''' </summary>
    Public mLoading As Boolean = True
    ''' <summary>
    ''' Keyed by the definition row's Id as a string, with value True for rows edited since the last
    ''' rebind; only the bold rendering reads it.
    ''' </summary>
    Private mAlterados As Hashtable = New Hashtable

    ''' <summary>
    ''' Order matters: the connection string must reach Search first, HeaderPainelSettings must bind
    ''' the combo before GridQrySettings reads the selected query Id, and mLoading stays True
    ''' meanwhile so combo changes are ignored.
    ''' </summary>
    Public Sub FrmRefresh()
        Search.mConnectionString = mConnectionString
        mLoading = True
        HeaderPainelSettings()
        GridQrySettings()
        mLoading = False
        CmdQueryExecute()
    End Sub

    Private Sub FrmPesqDocumentos_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            FrmRefresh()
        End If
    End Sub


    'alterar largura colunas sobrantes
    Private Sub TableModel_QueryColWidth(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridRowColSizeEventArgs)
        ' Stretches only the last visible data column so the grid fills the control's width.
        Dim mModel As GridTableModel = CType(sender, GridTableModel)
        Dim mTable As GridTableControl = mModel.ActiveGridView
        Dim lWidth As Integer = 0
        Dim lScroll As Integer = 0
        Dim lindent As Double = 0
        If Not IsNothing(mModel) And Not IsNothing(mTable) Then
            lScroll = SystemInformation.VerticalScrollBarWidth
            ' Width taken by group indent columns, e.g. one grouped column with an IndentWidth of
            ' 20 gives 20 pixels.
            lindent = mModel.GetColumnIndentCount * mTable.GroupingControl.TableOptions.IndentWidth
            ' Matches only the model index of the last visible column, shifted by the indent
            ' columns, and only when it lies past the header columns.
            If (e.Index = GridGroupingControl1.TableDescriptor.VisibleColumns.Count + mModel.GetColumnIndentCount - 1 And e.Index > mModel.Cols.HeaderCount + mModel.GetColumnIndentCount - 1) Then
                ' Usable width is the client width minus the indent area and the vertical scroll
                ' bar, e.g. 1000 - 20 - 17 = 963.
                lWidth = CInt(mTable.GroupingControl.ClientSize.Width - lindent - lScroll)
                ' Subtracts the widths of model columns 0 to VisibleColumns.Count - 1 and a fixed
                ' 170 pixels; with 600 pixels already used, 963 - 600 - 170 gives 193.
                e.Size = lWidth - GridGroupingControl1.TableModel.ColWidths.GetTotal(0, GridGroupingControl1.TableDescriptor.VisibleColumns.Count - 1) - 170
                e.Handled = True
            End If
        End If
    End Sub

#Region " GRID SELECCAO COLUNAS "

    Private Sub GridQrySettings()
        ' Base column list for document headers, merged below with the saved query picked in the
        ' combo (an empty Id when none is picked).
        Dim dt As DataTable = Search.QueryDefenition(DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab)
        dt = Search.QueryDefJoinWithUserQry(dt, QrySelecionadaId)
        Dim dtCmd As DataTable = Search.QueryCommands
        GridGroupingControl1.TableDescriptor.AllowNew = False
        GridGroupingControl1.TopLevelGroupOptions.ShowCaption = False
        ' Grouping and binding are cleared before rebinding so settings from the previous table do
        ' not carry over.
        GridGroupingControl1.TableDescriptor.GroupedColumns.Clear()
        GridGroupingControl1.DataSource = Nothing
        GridGroupingControl1.DataSource = dt
        ' The edited marks belong to the rows just replaced.
        mAlterados.Clear()

        ' Technical columns are hidden; TabelaDescr is hidden here because it becomes the group
        ' caption below.
        GridGroupingControl1.TableDescriptor.VisibleColumns.Remove("Id")
        GridGroupingControl1.TableDescriptor.VisibleColumns.Remove("Tabela")
        GridGroupingControl1.TableDescriptor.VisibleColumns.Remove("TabelaAlias")
        GridGroupingControl1.TableDescriptor.VisibleColumns.Remove("TabelaDescr")
        GridGroupingControl1.TableDescriptor.VisibleColumns.Remove("TipoDados")
        GridGroupingControl1.TableDescriptor.Columns("Coluna").Width = 240
        GridGroupingControl1.TableDescriptor.Columns("ColunaAlias").HeaderText = "Aliás"
        GridGroupingControl1.TableDescriptor.Columns("ColunaAlias").Width = 120
        GridGroupingControl1.TableDescriptor.Columns("Visivel").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle
        GridGroupingControl1.TableDescriptor.Columns("Visivel").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Center
        GridGroupingControl1.TableDescriptor.Columns("Comando").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left
        ' Comando is edited through a combo that shows CommandText but stores CommandId; other
        ' handlers compare that stored Id as a string ("0", "3" and so on).
        GridGroupingControl1.TableDescriptor.Columns("Comando").Appearance.AnyRecordFieldCell.CellType = GridCellTypeName.ComboBox
        GridGroupingControl1.TableDescriptor.Columns("Comando").Appearance.AnyRecordFieldCell.DataSource = dtCmd
        GridGroupingControl1.TableDescriptor.Columns("Comando").Appearance.AnyRecordFieldCell.DisplayMember = "CommandText"
        GridGroupingControl1.TableDescriptor.Columns("Comando").Appearance.AnyRecordFieldCell.ValueMember = "CommandId"
        GridGroupingControl1.TableDescriptor.Columns("Comando").Appearance.AnyRecordFieldCell.DropDownStyle = GridDropDownStyle.Resizable
        GridGroupingControl1.TableDescriptor.Columns("Comando").Width = 200

        ' One group per table description, each shown by its caption row.
        GridGroupingControl1.TableDescriptor.GroupedColumns.Add("TabelaDescr")
        GridGroupingControl1.TopLevelGroupOptions.ShowGroupHeader = False
        GridGroupingControl1.TopLevelGroupOptions.ShowGroupFooter = False
        GridGroupingControl1.Table.DefaultCaptionRowHeight = 25
        GridGroupingControl1.TopLevelGroupOptions.ShowCaption = False
        GridGroupingControl1.WantTabKey = False
        GridGroupingControl1.GridVisualStyles = GridVisualStyles.Office2010Black
        GridGroupingControl1.GridOfficeScrollBars = OfficeScrollBars.Metro

        ' Removing before adding keeps a single subscription even though this method runs on every
        ' refresh and every query selection.
        RemoveHandler GridGroupingControl1.TableModel.QueryColWidth, AddressOf TableModel_QueryColWidth
        AddHandler GridGroupingControl1.TableModel.QueryColWidth, AddressOf TableModel_QueryColWidth

        ' Opens the first table group so its columns are visible straight away.
        GridGroupingControl1.Table.TopLevelGroup.Groups.Item(0).IsExpanded = True
    End Sub

    Private Sub GridGroupingControl1_QueryCellStyleInfo(sender As Object, e As GridTableCellStyleInfoEventArgs) Handles GridGroupingControl1.QueryCellStyleInfo
        ' Only cells belonging to a grouped column inside a group reach the caption formatting.
        If Not e.TableCellIdentity.GroupedColumn Is Nothing AndAlso Not e.TableCellIdentity.DisplayElement.ParentGroup Is Nothing Then
            'design and set value for the caption
            If TypeOf e.TableCellIdentity.DisplayElement Is CaptionRow AndAlso e.TableCellIdentity.GroupedColumn.Name = "TabelaDescr" Then
                ' The group's category is its TabelaDescr value, so each caption names its table.
                Dim tb As String = e.TableCellIdentity.DisplayElement.ParentGroup.Category.ToString()
                'format the cell
                e.Style.CellValue = String.Format("{0}", tb)
            End If
        Else
        End If

        If e.TableCellIdentity.TableCellType = GridTableCellType.RecordFieldCell OrElse e.TableCellIdentity.TableCellType = GridTableCellType.AlternateRecordFieldCell Then
            If e.TableCellIdentity.Column.Name = "ColunaAlias" Then
                Dim [alias] As String = e.Style.CellValue
                Dim rec As Record = e.TableCellIdentity.DisplayElement.GetRecord
                Dim col As String = rec.GetValue("Coluna").ToString
                ' An alias equal to the column name is shown blank; only the displayed text
                ' changes, not the stored value.
                If col = [alias] Then
                    e.Style.Text = ""
                Else
                End If
            End If

            If e.TableCellIdentity.Column.Name = "Filtro" Then
                Dim dt As String = e.Style.CellValue
                Dim rec As Record = e.TableCellIdentity.DisplayElement.GetRecord
                Dim cmd As String = rec.GetValue("Comando").ToString
                ' Commands 3, 4, 9 and 10 use the DropDownForm cell registered in Load, which
                ' opens the filter dialog; every other command gets a plain editable text box.
                If cmd = "3" OrElse cmd = "4" OrElse cmd = "9" OrElse cmd = "10" Then
                    e.Style.CellType = "DropDownForm"
                Else
                    e.Style.CellType = "TextBox"
                    e.Style.ReadOnly = False
                End If


            End If
        End If

    End Sub

    Private Sub GridGroupingControl1_TableControlPrepareViewStyleInfo(sender As Object, e As GridTableControlPrepareViewStyleInfoEventArgs) _
        Handles GridGroupingControl1.TableControlPrepareViewStyleInfo

        Try
            ' Maps the grid row to its record. Rows with no record, such as captions, raise an
            ' exception that the Catch ignores, so those rows keep their style.
            Dim rec As Record = GridGroupingControl1.Table.DisplayElements(e.Inner.RowIndex).ParentRecord

            Dim lid As String = rec.GetValue("Id").ToString
            If lid <> String.Empty Then
                ' A missing key returns Nothing and CBool(Nothing) is False, so only rows marked
                ' in mAlterados turn bold.
                If CBool(mAlterados.Item(lid)) Then
                    e.Inner.Style.Font.Bold = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub GridGroupingControl1_TableControlCurrentCellValidating(sender As Object, e As GridTableControlCancelEventArgs) _
        Handles GridGroupingControl1.TableControlCurrentCellValidating
        Dim ccell As GridCurrentCell = GridGroupingControl1.TableControl.CurrentCell
        Dim tbStyle As Grouping.GridTableCellStyleInfo = e.TableControl.GetTableViewStyleInfo(ccell.RowIndex, ccell.ColIndex)
        ' Text currently in the cell editor, before it is committed to the record.
        Dim lValue As String = ccell.Renderer.ControlText
        Dim rec As Record = GridGroupingControl1.Table.CurrentRecord
        Try
            If Not tbStyle.TableCellIdentity.Column Is Nothing Then
                Dim lid As String = rec.GetValue("Id").ToString
                ' Stored value of the edited column, compared with lValue to detect a real change.
                Dim colin As String = rec.GetValue(tbStyle.TableCellIdentity.Column.Name).ToString
                Dim colN As String = tbStyle.TableCellIdentity.Column.Name
                Select Case colN
                    Case "ColunaAlias"
                        ' Any non-empty alias marks the row and makes the column visible, even if
                        ' the text did not change.
                        If lValue.Length > 0 Then
                            mAlterados.Item(lid) = True
                            rec.SetValue("Visivel", True)
                        End If

                    Case "Visivel"
                        If lValue <> colin Then
                            mAlterados.Item(lid) = True
                        End If
                    Case "Comando"
                        If lValue <> colin Then
                            mAlterados.Item(lid) = True
                            rec.SetValue("Visivel", True)
                        End If
                    ' For example, typing ABC into Filtro while Comando is "0" sets Comando to 1
                    ' so the filter has an operator, and makes the column visible.
                    Case "Filtro"
                        If lValue <> colin Then
                            mAlterados.Item(lid) = True
                            Dim Comando As String = rec.GetValue("Comando").ToString
                            If lValue.Length > 0 Then
                                If Comando = "0" Then
                                    rec.SetValue("Comando", 1)
                                End If
                            End If
                            ' Any change to the filter, including clearing it, makes the column
                            ' visible.
                            rec.SetValue("Visivel", True)
                        End If
                End Select
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub GridGroupingControl1_TableControlCurrentCellShowingDropDown(sender As Object, e As GridTableControlCurrentCellShowingDropDownEventArgs) _
        Handles GridGroupingControl1.TableControlCurrentCellShowingDropDown
        ' A fresh dialog per drop-down, released in Finally whether or not an error occurs.
        Dim frmFilt As FrmFiltro = New FrmFiltro
        Dim ccell As GridCurrentCell = GridGroupingControl1.TableControl.CurrentCell
        Dim tbStyle As Grouping.GridTableCellStyleInfo = e.TableControl.GetTableViewStyleInfo(ccell.RowIndex, ccell.ColIndex)
        Dim lValue As String = ccell.Renderer.ControlText
        Try
            If Not tbStyle.TableCellIdentity.Column Is Nothing Then
                Dim colN As String = tbStyle.TableCellIdentity.Column.Name
                Select Case colN
                    Case "Filtro"
                        ' The dialog gets the row's command and parses the current filter text; on
                        ' OK its serialised values replace the record's Filtro.
                        frmFilt.Comando = GridGroupingControl1.Table.CurrentRecord.GetValue("Comando").ToString
                        frmFilt.SetValuesFromString(lValue)
                        If frmFilt.ShowDialog() = DialogResult.OK Then
                            GridGroupingControl1.Table.CurrentRecord.SetValue("Filtro", frmFilt.GetValuesToString())
                        End If
                    Case Else
                End Select
            End If
        Catch ex As Exception

        Finally
            frmFilt.Dispose()
        End Try

    End Sub

#End Region

#Region " GRID QUERYs RESULTADOS "

    Private Sub GridResultadosBuild(top As Integer, dtQuery As DataTable)
        ' Fetches at most top rows for the given definition table.
        Dim dt As DataTable = Search.ResultsDocComGet(DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab, top, dtQuery)
        BtImprimir.Enabled = True
        BtExpExcel.Enabled = True
        ' Print and export are enabled only when rows came back; no table or zero rows disables
        ' both.
        If dt Is Nothing Then
            BtImprimir.Enabled = False
            BtExpExcel.Enabled = False
        Else
            If dt.Rows.Count = 0 Then
                BtImprimir.Enabled = False
                BtExpExcel.Enabled = False
            End If
        End If

        GridGroupingControl2.TableDescriptor.AllowNew = False
        GridGroupingControl2.TopLevelGroupOptions.ShowCaption = False
        GridGroupingControl2.TableDescriptor.GroupedColumns.Clear()
        GridGroupingControl2.DataSource = Nothing
        GridGroupingControl2.DataSource = dt

        ' Results are read-only and allow one selected row at a time.
        GridGroupingControl2.BrowseOnly = True
        GridGroupingControl2.TableOptions.ListBoxSelectionMode = SelectionMode.One
        GridGroupingControl2.Table.DefaultCaptionRowHeight = 25
        GridGroupingControl2.TopLevelGroupOptions.ShowCaption = False
        GridGroupingControl2.WantTabKey = False
        GridGroupingControl2.GridVisualStyles = GridVisualStyles.Office2010Black
        GridGroupingControl2.GridOfficeScrollBars = OfficeScrollBars.Metro

    End Sub

#End Region

#Region " PAINEL CABEÇAH "

    Public Sub HeaderPainelSettings()
        ' Saved queries for this user and the document-header definition.
        Dim dtQdef As DataTable = Search.QuerysUtilizador(mUser, DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab)
        ' Adds the base entry (Id 0, not default). The values are positional, so the table must
        ' have these three columns in this order. Id 0 is what save, save-as and delete treat as
        ' the base query.
        dtQdef.Rows.Add(0, "<Nova Questão>", 0)
        ComboBoxAdvBound.DataSource = dtQdef
        ComboBoxAdvBound.DisplayMember = "Nome"
        ComboBoxAdvBound.ValueMember = "Id"
        If dtQdef.Rows.Count > 0 Then
            ' Preselects the first saved query whose Default equals -1; if none matches, the combo
            ' keeps the selection that binding gave it.
            Dim dr() As DataRow = dtQdef.Select("Default=-1")
            If dr.Length > 0 Then
                Dim ldr As DataRow = dr(0)
                ComboBoxAdvBound.SelectedValue = ldr("Id")
            End If
        End If

        Dim maxrecord As Integer = 4000
        Dim range As Integer = 100

        Dim sMaxrecords As String = ConfigurationManager.AppSettings("Resultados.Maximo")
        Dim sRange As String = ConfigurationManager.AppSettings("Resultados.Padrao")
        ' TryParse writes 0 when a setting is missing or invalid, and the next lines turn 0 into
        ' the defaults; for example, an absent Resultados.Maximo ends up as 4000.
        Integer.TryParse(sMaxrecords, maxrecord)
        Integer.TryParse(sRange, range)

        maxrecord = IIf(maxrecord = 0, 4000, maxrecord)
        range = IIf(range = 0, 100, range)

        TrackBar1.Maximum = maxrecord
        ' Resultados.Padrao must lie inside the TrackBar's range, because TrackBar rejects an
        ' out-of-range Value; setting it also raises ValueChanged, which updates the label.
        TrackBar1.Value = range

    End Sub

    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBar1.ValueChanged
        ' Shows the current row limit, e.g. "Primeiros 100".
        AutoLabel1.Text = "Primeiros " & TrackBar1.Value
    End Sub


    Private Sub ComboBoxAdvBound_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBoxAdvBound.SelectedValueChanged
        ' Ignored while FrmRefresh rebinds the combo, because FrmRefresh builds the grids itself.
        If Not mLoading Then
            CmdQueryLoad()
        End If
    End Sub

    Private Sub btSearch_Click(sender As Object, e As EventArgs) Handles BtSearch.Click
        CmdQueryExecute()
    End Sub

    Private Sub BtSave_Click(sender As Object, e As EventArgs) Handles BtSave.Click
        CmdQuerySave()
    End Sub

    Private Sub BtSaveAs_Click(sender As Object, e As EventArgs) Handles BtSaveAs.Click
        CmdQuerySaveAs()
    End Sub

    Private Sub BtDelete_Click(sender As Object, e As EventArgs) Handles BtDelete.Click
        CmdQueryDelete()
    End Sub

    Private Sub BtImprimir_Click(sender As Object, e As EventArgs) Handles BtImprimir.Click
        CmdResultPrint()
    End Sub

    Private Sub BtExpExcel_Click(sender As Object, e As EventArgs) Handles BtExpExcel.Click
        CmdResultExportExcel()
    End Sub

#End Region

#Region " AÇÕES "

    ''' <summary>
    ''' Rebuilds the definition for the newly selected query, then searches with it.
    ''' </summary>
    Private Sub CmdQueryLoad()
        GridQrySettings()
        Dim dtQuery As DataTable = GridGroupingControl1.DataSource
        GridResultadosBuild(TrackBar1.Value, dtQuery)
    End Sub

    ''' <summary>
    ''' Searches with the definition as currently edited, whether saved or not.
    ''' </summary>
    Private Sub CmdQueryExecute()
        Dim dtQuery As DataTable = GridGroupingControl1.DataSource
        GridResultadosBuild(TrackBar1.Value, dtQuery)
    End Sub

    Private Sub CmdQuerySave()
        Dim qName As String = String.Empty
        Dim qId As String = String.Empty
        Dim drQ As DataRow = QrySelecionada()

        qName = drQ.Item("Nome").ToString
        qId = drQ.Item("Id").ToString
        ' The base query cannot be overwritten, so saving it becomes save-as.
        If qId = "0" Then
            CmdQuerySaveAs()
            Exit Sub
        End If
        Dim dtQuery As DataTable = GridGroupingControl1.DataSource
        ' Replaces the stored definition of the selected query with the grid's table.
        Search.QuerysUtilizadorAlteraQuery(qId, dtQuery)

    End Sub

    Private Sub CmdQuerySaveAs()
        Dim lNome As String = String.Empty
        Dim lSave As Boolean = False
        Dim dtQuery As DataTable = GridGroupingControl1.DataSource
        Dim drQ As DataRow = QrySelecionada()
        If Not drQ Is Nothing Then
            lNome = drQ.Item("Nome").ToString
            If drQ.Item("Id").ToString = "0" Then
                ' The base entry "<Nova Questão>" becomes "Nova Questão", so the suggested name is
                ' "Nova Questão Cópia (1)".
                lNome = lNome.Replace("<", "")
                lNome = lNome.Replace(">", "")
            End If
        End If
        Dim frmS As FrmSaveAs = New FrmSaveAs With {.NovoNome = lNome & " Cópia (1)", .QuestaoDefault = True, .QuestaoPrivada = False}
        ' Repeats the dialog until the user cancels or picks a name that is not yet used.
        Do Until lSave
            frmS.ShowDialog()
            If frmS.Cancelou Then
                lSave = True
                Exit Do
            Else
                ' save as
                If Search.QuerysUtilizadorExisteQuery(mUser, DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab, frmS.NovoNome) Then
                    Dim result As Microsoft.VisualBasic.MsgBoxResult = MsgBox("Já existe a questão <" & frmS.NovoNome & ">. Pretende sobrepor?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Pesquisa Documentos Comerciais")
                    If result = MsgBoxResult.Yes Then
                    Else
                    End If
                Else
                    ' The default and private flags chosen in the dialog are stored with the new
                    ' query.
                    Search.QuerysUtilizadorInsereQuery(mUser, DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab, frmS.NovoNome, frmS.QuestaoDefault, frmS.QuestaoPrivada, dtQuery)
                    lSave = True
                    ' Reloads the list, as after a removal.
                    FrmRefresh()
                    Exit Do
                End If
            End If
        Loop
        ' The single dialog instance is reused across loop passes and released here.
        frmS.Dispose()

    End Sub

    Private Sub CmdQueryDelete()
        Dim qName As String = String.Empty
        Dim qId As String = String.Empty
        Dim drQ As DataRow = QrySelecionada()

        qName = drQ.Item("Nome").ToString
        qId = drQ.Item("Id").ToString
        ' The base entry cannot be deleted; other queries need confirmation, then the list is
        ' rebuilt.
        If qId = "0" Then
            MsgBox("Não é permitido remover a Questão Base!", MsgBoxStyle.Exclamation, "Pesquisa Documentos Comerciais")
            Exit Sub
        End If
        Dim result As Microsoft.VisualBasic.MsgBoxResult = MsgBox("Confirma a remoção da Questão <" & qName & ">?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Pesquisa Documentos Comerciais")
        If result = MsgBoxResult.Yes Then
            Search.QuerysUtilizadorDeleteQuery(mUser, qId)
            FrmRefresh()
        Else
        End If
    End Sub

    Private Sub CmdResultExportExcel()
        Dim sExcel As SaveFileDialog = New SaveFileDialog()
        sExcel.Filter = "Files(*.XLS)|*.XLS"
        sExcel.AddExtension = True
        sExcel.DefaultExt = ".XLS"
        ' Export runs only when the dialog returns OK.
        If (sExcel.ShowDialog() = DialogResult.OK And sExcel.CheckPathExists) Then
            Dim sphelp As SyncfusionHelper = New SyncfusionHelper
            ' Exports the results grid to the chosen file through the shared helper.
            sphelp.GGC_ExportExcel(sExcel.FileName, GridGroupingControl2, Me, True)
        End If
    End Sub

    Private Sub CmdResultPrint()
        Dim qRow As DataRow = QrySelecionada()
        Dim sphelp As SyncfusionHelper = New SyncfusionHelper
        ' Prints the results grid, titled with the selected query's name.
        sphelp.GGC_Print(True, qRow("Nome").ToString(), "Copyright 2020 LorveNo, Lda", GridGroupingControl2)

    End Sub

#End Region

#Region " FUNÇÕES "

    Private Function QrySelecionada() As System.Data.DataRow
        QrySelecionada = Nothing
        Try
            Dim dtQ As DataTable = CType(ComboBoxAdvBound.DataSource, DataTable)
            ' Finds the combo's backing row whose Id equals SelectedValue, e.g. Select("Id=12").
            ' With no selection, ToString fails and the Catch leaves the result Nothing.
            Dim drQ As DataRow() = dtQ.Select("Id=" & ComboBoxAdvBound.SelectedValue.ToString)
            If drQ.Count > 0 Then
                QrySelecionada = drQ(0)
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Id of the selected query as text, or an empty string when nothing is selected.
    ''' </summary>
    Private Function QrySelecionadaId() As String
        QrySelecionadaId = String.Empty
        Try
            Dim qRow As DataRow = QrySelecionada()
            If Not qRow Is Nothing Then
                QrySelecionadaId = qRow("Id").ToString
            End If
        Catch ex As Exception
        End Try
    End Function

#End Region

    Private Sub FrmPesqDocumentos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '
        ' GRID QUERY DEFENITION
        '
        Syncfusion.GridHelperClasses.RegisterCellModel.GridGroupingCellType(GridGroupingControl1)
        ' Registers the "DropDownForm" cell type that QueryCellStyleInfo assigns to Filtro cells,
        ' so that name must exist before those cells are drawn.
        GridGroupingControl1.TableModel.CellModels.Add("DropDownForm", New FiltroCellModel(GridGroupingControl1.TableModel, New FrmFiltro))
    End Sub

End Class
