' Shows a filterable grid of readings dated from a chosen day onward, with delete, print and
' export actions. When the form is shown, the start date is set two months back and GridDiagBuild
' runs once. GridDiagBuild queries the rows, binds them and sets up the columns, turning three
' coded columns into combo lists fed by fixed lookup tables. Changing the date or removing records
' calls GridDiagBuild again. Print and export only raise events carrying the grid, so whoever
' hosts the form must handle them.
Imports Syncfusion.Grouping
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping

Public Class FrmViewLeituras

#Region "Variáveis"
    ''' <summary>
    ''' The form does no exporting or printing itself; these events hand the grid to the handler,
    ''' and with no handler attached the buttons do nothing.
    ''' </summary>
    Public Event ExportGridToExcel(ByVal grd As GridGroupingControl)
    Public Event PrintGrid(ByVal grd As GridGroupingControl, ByVal titulo As String, ByVal imagem As String)
    ''' <summary>
    ''' Set only by the constructor that takes a connection string; it stays empty when the
    ''' parameterless constructor is used.
    ''' </summary>
    Private mConnectionString As String = String.Empty
    ''' <summary>
    ''' True while code sets the date picker, so dtpDesde_ValueChanged skips its rebuild.
    ''' </summary>
    Private mLoading As Boolean = False
#End Region

#Region "Métodos Publicos do Form"
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub New(ConnectionString As String)
        ' This call is required by the designer.
        InitializeComponent()
        '   Add any initialization after the InitializeComponent() call.
        Me.mConnectionString = ConnectionString
    End Sub
#End Region

    Private Sub FrmViewLeituras_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Setting dtpDesde raises ValueChanged; the flag stops that from building the grid, so
        ' GridDiagBuild runs just once, at the end of this handler.
        Me.mLoading = True
        Me.dtpDesde.Value = DateAdd(DateInterval.Month, -2, Now)
        Me.mLoading = False
        GridDiagBuild()
    End Sub

    Private Sub GridDiagBuild()
        Try
            ' The grid is unbound before querying, so if the query throws, the grid stays empty
            ' rather than showing the previous period's rows.
            gridGroupingControl1.DataSource = Nothing
            ' Only the date part is formatted, so a picker value with a time of 15:30 still keeps
            ' every row from midnight of that day on.
            Dim sDesde As String = Me.dtpDesde.Value.ToString("yyyy/MM/dd")
            Dim mSQL As String = "[DataHora] >= CONVERT(DATETIME, '" & sDesde & "', 102)"
            ' The filter text and the column name "Pic_Id" go to the helper, which returns the
            ' rows bound below.
            Dim myTable As DataTable = isiKernel2020.HelpDb.Pick5DocCabGenericGet(mSQL, "Pic_Id")
            ' The lookup tables are built before binding; each has CommandId and CommandText
            ' columns, which the combo cells use as value and display.
            Dim tiposTerceiro As DataTable = NextTiposTerceiroGet()
            Dim estados As DataTable = LeiturasEstadoGet()
            Dim tiposMovimento As DataTable = LeiturasTipoMovimentoGet()
            ' Binding creates the TableDescriptor columns, and the lines below look them up by
            ' name, so they rely on the query returning these exact column names.
            gridGroupingControl1.DataSource = myTable
            gridGroupingControl1.BrowseOnly = False
            gridGroupingControl1.TableDescriptor.Columns("Pic_Id").HeaderText = "Identificador"
            gridGroupingControl1.TableDescriptor.Columns("Tpterc").HeaderText = "Tipo Terceiro"
            gridGroupingControl1.TableDescriptor.Columns("Tpterc").Appearance.AnyRecordFieldCell.WrapText = False
            gridGroupingControl1.TableDescriptor.Columns("Tpterc").Appearance.AnyRecordFieldCell.Trimming = StringTrimming.EllipsisWord
            gridGroupingControl1.TableDescriptor.Columns("Tpterc").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left

            ' The stored integer is shown through tiposTerceiro, so a value of 2 appears as
            ' "2-Cliente".
            gridGroupingControl1.TableDescriptor.Columns("Tpterc").Appearance.AnyRecordFieldCell.CellType = GridCellTypeName.ComboBox
            gridGroupingControl1.TableDescriptor.Columns("Tpterc").Appearance.AnyRecordFieldCell.DataSource = tiposTerceiro
            gridGroupingControl1.TableDescriptor.Columns("Tpterc").Appearance.AnyRecordFieldCell.DisplayMember = "CommandText"
            gridGroupingControl1.TableDescriptor.Columns("Tpterc").Appearance.AnyRecordFieldCell.ValueMember = "CommandId"
            gridGroupingControl1.TableDescriptor.Columns("Tpterc").Appearance.AnyRecordFieldCell.ShowButtons = GridShowButtons.Show
            gridGroupingControl1.TableDescriptor.Columns("Tpterc").Width = 150
            gridGroupingControl1.TableDescriptor.Columns("De_Sector").HeaderText = "Sector"
            gridGroupingControl1.TableDescriptor.Columns("De_TpDoc").HeaderText = "Tipo Doc."
            gridGroupingControl1.TableDescriptor.Columns("De_Serie").HeaderText = "Série"
            gridGroupingControl1.TableDescriptor.Columns("De_Numero").HeaderText = "Número"
            gridGroupingControl1.TableDescriptor.Columns("De_Ano").HeaderText = "Ano"
            gridGroupingControl1.TableDescriptor.Columns("CabDesc").HeaderText = "Desconto"
            gridGroupingControl1.TableDescriptor.Columns("Estado").Appearance.AnyRecordFieldCell.WrapText = False
            gridGroupingControl1.TableDescriptor.Columns("Estado").Appearance.AnyRecordFieldCell.Trimming = StringTrimming.EllipsisWord
            gridGroupingControl1.TableDescriptor.Columns("Estado").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left

            ' A stored 1000 appears as "1000-Em Integração"; a value missing from the lookup has
            ' no matching text.
            gridGroupingControl1.TableDescriptor.Columns("Estado").Appearance.AnyRecordFieldCell.CellType = GridCellTypeName.ComboBox
            gridGroupingControl1.TableDescriptor.Columns("Estado").Appearance.AnyRecordFieldCell.DataSource = estados
            gridGroupingControl1.TableDescriptor.Columns("Estado").Appearance.AnyRecordFieldCell.DisplayMember = "CommandText"
            gridGroupingControl1.TableDescriptor.Columns("Estado").Appearance.AnyRecordFieldCell.ValueMember = "CommandId"
            gridGroupingControl1.TableDescriptor.Columns("Estado").Appearance.AnyRecordFieldCell.ShowButtons = GridShowButtons.Show
            gridGroupingControl1.TableDescriptor.Columns("Estado").Width = 150
            gridGroupingControl1.TableDescriptor.Columns("DataHora").Appearance.AnyRecordFieldCell.Format = "dd/MM/yyyy HH:mm:ss"
            gridGroupingControl1.TableDescriptor.Columns("DataHora").HeaderText = "Data"
            gridGroupingControl1.TableDescriptor.Columns("DataHora").Appearance.AnyRecordFieldCell.ShowButtons = GridShowButtons.Show
            gridGroupingControl1.TableDescriptor.Columns("DataHora").Width = 130
            gridGroupingControl1.TableDescriptor.Columns("CodUtil").HeaderText = "Utilizador"
            gridGroupingControl1.TableDescriptor.Columns("GeraCtb").HeaderText = "Gera Mov. Contab."
            gridGroupingControl1.TableDescriptor.Columns("Observacoes").HeaderText = "Observações"
            gridGroupingControl1.TableDescriptor.Columns("Preparacao_Id").HeaderText = "Preparação"
            gridGroupingControl1.TableDescriptor.Columns("IntegrResultCod").HeaderText = "Int. Código"
            gridGroupingControl1.TableDescriptor.Columns("IntegrResultTexto").HeaderText = "Int. Resultado"
            gridGroupingControl1.TableDescriptor.Columns("TpMov").HeaderText = "T.Movimento"
            gridGroupingControl1.TableDescriptor.Columns("TpMov").Appearance.AnyRecordFieldCell.WrapText = False
            gridGroupingControl1.TableDescriptor.Columns("TpMov").Appearance.AnyRecordFieldCell.Trimming = StringTrimming.EllipsisWord
            gridGroupingControl1.TableDescriptor.Columns("TpMov").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left

            ' This lookup uses string keys, so a stored "T" appears as "T-Transferência".
            gridGroupingControl1.TableDescriptor.Columns("TpMov").Appearance.AnyRecordFieldCell.CellType = GridCellTypeName.ComboBox
            gridGroupingControl1.TableDescriptor.Columns("TpMov").Appearance.AnyRecordFieldCell.DataSource = tiposMovimento
            gridGroupingControl1.TableDescriptor.Columns("TpMov").Appearance.AnyRecordFieldCell.DisplayMember = "CommandText"
            gridGroupingControl1.TableDescriptor.Columns("TpMov").Appearance.AnyRecordFieldCell.ValueMember = "CommandId"
            gridGroupingControl1.TableDescriptor.Columns("TpMov").Appearance.AnyRecordFieldCell.ShowButtons = GridShowButtons.Show
            gridGroupingControl1.TableDescriptor.Columns("TpMov").Width = 150

            ' Extended multi-selection is what lets BtRemover_Click delete several readings in one
            ' pass.
            gridGroupingControl1.TableOptions.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
            gridGroupingControl1.Table.DefaultCaptionRowHeight = 25
            gridGroupingControl1.TopLevelGroupOptions.ShowCaption = False
            gridGroupingControl1.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Metro
            gridGroupingControl1.GridOfficeScrollBars = Syncfusion.Windows.Forms.OfficeScrollBars.Metro
            gridGroupingControl1.WantTabKey = False
            ' GridDiagBuild runs on every date change and after each removal, so the handler is
            ' detached before being attached again to keep a single subscription; detaching a
            ' handler that is not attached does nothing.
            RemoveHandler gridGroupingControl1.TableModel.QueryColWidth, AddressOf TableModel_QueryColWidth
            AddHandler gridGroupingControl1.TableModel.QueryColWidth, AddressOf TableModel_QueryColWidth
            gridGroupingControl1.TopLevelGroupOptions.ShowFilterBar = True
            ' Cells keep their combo display but cannot be edited.
            gridGroupingControl1.TableModel.ReadOnly = True

            ' Every column takes part in the filter bar turned on above.
            For Each col As GridColumnDescriptor In gridGroupingControl1.TableDescriptor.Columns
                col.AllowFilter = True
            Next

        Catch ex As Exception
            ' Any failure while loading or setting up the grid ends up here, so the form stays
            ' open with whatever was bound so far.
            MessageBox.Show(ex.Message, "Leituras Activação", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Makes the last visible column fill the space left in the grid.
    ''' </summary>
    Private Sub TableModel_QueryColWidth(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridRowColSizeEventArgs)

        ' The sum below starts at index 0 and stops at Count - 1, so the column at index Count is
        ' the one that gets stretched.
        If e.Index = Me.gridGroupingControl1.TableDescriptor.VisibleColumns.Count Then

            ' Example: client width 1000 and earlier columns totalling 800 give 1000 - 800 - 18 =
            ' 182 pixels for the last column.
            e.Size = Me.gridGroupingControl1.ClientSize.Width - Me.gridGroupingControl1.TableModel.ColWidths.GetTotal(0, Me.gridGroupingControl1.TableDescriptor.VisibleColumns.Count - 1) - 18
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' The integer keys must match the values stored in Tpterc for the combo to show text.
    ''' </summary>
    Private Function NextTiposTerceiroGet() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("CommandId", GetType(Integer))
        dt.Columns.Add("CommandText", GetType(String))

        dt.Rows.Add(1, "1-Fornecedor")
        dt.Rows.Add(2, "2-Cliente")
        dt.Rows.Add(3, "3-Outros Dev./Cred.")
        Return dt
    End Function
    ''' <summary>
    ''' The keys follow the values stored in Estado, including 1000.
    ''' </summary>
    Private Function LeiturasEstadoGet() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("CommandId", GetType(Integer))
        dt.Columns.Add("CommandText", GetType(String))

        dt.Rows.Add(0, "0-Não Integrado")
        dt.Rows.Add(1, "1-Integrado")
        dt.Rows.Add(1000, "1000-Em Integração")
        Return dt
    End Function
    ''' <summary>
    ''' String keys, unlike the other two lookups, because TpMov holds single-letter codes.
    ''' </summary>
    Private Function LeiturasTipoMovimentoGet() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("CommandId", GetType(String))
        dt.Columns.Add("CommandText", GetType(String))

        dt.Rows.Add("E", "E-Entrada")
        dt.Rows.Add("S", "S-Saída")
        dt.Rows.Add("T", "T-Transferência")
        dt.Rows.Add("I", "I-Inventário")
        dt.Rows.Add("A", "A-Acerto Inventário")
        Return dt
    End Function

    ''' <summary>
    ''' Each date the user picks reloads the grid from that day onward.
    ''' </summary>
    Private Sub dtpDesde_ValueChanged(sender As Object, e As EventArgs) Handles dtpDesde.ValueChanged
        If Not Me.mLoading Then
            GridDiagBuild()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every selected reading by its Pic_Id after a confirmation, then reloads the grid.
    ''' </summary>
    Private Sub BtRemover_Click(sender As Object, e As EventArgs) Handles BtRemover.Click
        Dim curTable As Table = Me.gridGroupingControl1.Table
        Dim mRecord As String = String.Empty
        Try
            ' With nothing selected, no prompt appears and nothing changes.
            If curTable.SelectedRecords.Count > 0 Then
                ' The prompt wording changes for one reading versus several.
                Dim mTxt As String = IIf(curTable.SelectedRecords.Count = 1, "da Leitura", "das Leituras")
                Dim res As MsgBoxResult = MsgBox("Confirma a remoção " & mTxt & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Leituras")
                If res = MsgBoxResult.Yes Then
                    Cursor = Cursors.WaitCursor
                    ' Records are deleted one call at a time; if one fails, the loop stops,
                    ' earlier deletions stay, and the reload is skipped.
                    For Each itm As SelectedRecord In Me.gridGroupingControl1.Table.SelectedRecords
                        mRecord = itm.Record.GetValue("Pic_Id").ToString
                        isiKernel2020.HelpDb.Pick5DocDelete(mRecord)
                    Next
                    'Reload
                    GridDiagBuild()
                End If
            End If
        Catch ex As Exception
            Dim mError As String = "Surgiram problemas na remoção de Operações." & vbCrLf
            mError += ex.Message
            ' The inner message is appended straight after the outer one, with no separator.
            If Not IsNothing(ex.InnerException) Then mError += ex.InnerException.Message
            MsgBox(mError, MsgBoxStyle.Exclamation, "Operações")
        Finally
            ' Runs on every path, including "No" and errors, so the cursor never stays on
            ' WaitCursor.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub BtImprimir_Click(sender As Object, e As EventArgs) Handles BtImprimir.Click
        ' The title "Leituras" and an empty image name go to whoever prints the grid.
        RaiseEvent PrintGrid(Me.gridGroupingControl1, "Leituras", "")
    End Sub

    Private Sub BtExportar_Click(sender As Object, e As EventArgs) Handles BtExportar.Click
        ' The current grid, with its filters and selection, goes to the export handler.
        RaiseEvent ExportGridToExcel(Me.gridGroupingControl1)
    End Sub

End Class
