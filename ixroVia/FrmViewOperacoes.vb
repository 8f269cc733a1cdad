' Lists service operations created since the date in the picker, loaded through HelpDb with a
' filter built from that date. Command and status codes are shown as combo-box lookups filled from
' small in-memory tables. Showing the form sets the picker back two months under a guard flag,
' then builds the grid once; any later picker change rebuilds it. Removal deletes each selected
' record by its Id and then rebuilds. Printing and Excel export are only raised as events carrying
' the grid, so the work is done by whoever subscribes.
Imports Syncfusion.Grouping
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports isiKernel2020

Public Class FrmViewOperacoes
    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Keeps the given connection string; the parameterless constructor leaves mConnectionString
    ''' empty.
    ''' </summary>
    Sub New(ByVal ConnectionString As String)
        InitializeComponent()
        mConnectionString = ConnectionString
    End Sub
    Private mConnectionString As String = String.Empty
    ''' <summary>
    ''' While True, the picker's ValueChanged handler returns at once, so a value set by code does
    ''' not trigger a rebuild.
    ''' </summary>
    Private mLoading As Boolean = False


    Private Sub FrmViewOperacoes_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Setting the picker raises ValueChanged; with the flag raised, the handler skips its
        ' rebuild, so the grid is built once at the end of this method rather than twice.
        mLoading = True
        dtpDesde.Value = DateAdd(DateInterval.Month, -2, Now())
        mLoading = False
        GridDiagBuild()
    End Sub
    Private Sub GridDiagBuild()
        Try
            ' Detaching the old table first keeps the grid from holding the previous data while
            ' the new table and its lookup tables are prepared.
            gridGroupingControl1.DataSource = Nothing
            ' Only the date part is formatted, so the filter starts at the beginning of the chosen
            ' day and includes every operation created on it.
            Dim de As String = dtpDesde.Value.ToString("yyyy/MM/dd")
            Dim filtro As String = "[DataCriacao] >= CONVERT(DATETIME, '" + de + "', 102)"
            Dim Operacoes As DataTable = HelpDb.ServiceOperationGenericGet(filtro, "Id")
            Dim OperacoesComandos As DataTable = SysOperationsCommandsGet()
            Dim OperacoesStatus As DataTable = SysOperationsStatusGet()

            'Ativar
            gridGroupingControl1.DataSource = Operacoes
            gridGroupingControl1.BrowseOnly = False
            ' CallerId stays in the bound table, so it can still be read from records, but it is
            ' not shown.
            gridGroupingControl1.TableDescriptor.VisibleColumns.Remove("CallerId")
            gridGroupingControl1.TableDescriptor.Columns("Id").HeaderText = "Nº"
            gridGroupingControl1.TableDescriptor.Columns("DataCriacao").Appearance.AnyRecordFieldCell.Format = "dd/MM/yyyy HH:mm:ss"
            gridGroupingControl1.TableDescriptor.Columns("DataCriacao").HeaderText = "Data Criação"
            gridGroupingControl1.TableDescriptor.Columns("DataCriacao").Appearance.AnyRecordFieldCell.ShowButtons = GridShowButtons.Hide
            gridGroupingControl1.TableDescriptor.Columns("DataCriacao").Width = 130
            gridGroupingControl1.TableDescriptor.Columns("DataOpercao").Appearance.AnyRecordFieldCell.Format = "dd/MM/yyyy HH:mm:ss"
            gridGroupingControl1.TableDescriptor.Columns("DataOpercao").HeaderText = "Data Operação"
            gridGroupingControl1.TableDescriptor.Columns("DataOpercao").Appearance.AnyRecordFieldCell.ShowButtons = GridShowButtons.Hide
            gridGroupingControl1.TableDescriptor.Columns("DataOpercao").Width = 130
            gridGroupingControl1.TableDescriptor.Columns("ComandoTxt").HeaderText = "Questão"
            gridGroupingControl1.TableDescriptor.Columns("ComandoTxt").Appearance.AnyRecordFieldCell.WrapText = False
            gridGroupingControl1.TableDescriptor.Columns("ComandoTxt").Appearance.AnyRecordFieldCell.Trimming = StringTrimming.EllipsisWord
            gridGroupingControl1.TableDescriptor.Columns("ComandoTxt").Width = 300
            gridGroupingControl1.TableDescriptor.Columns("ComandoRes").HeaderText = "Resposta"
            gridGroupingControl1.TableDescriptor.Columns("ComandoRes").Appearance.AnyRecordFieldCell.WrapText = False
            gridGroupingControl1.TableDescriptor.Columns("ComandoRes").Appearance.AnyRecordFieldCell.Trimming = StringTrimming.EllipsisWord
            gridGroupingControl1.TableDescriptor.Columns("ComandoId").HeaderText = "Comando"
            gridGroupingControl1.TableDescriptor.Columns("ComandoId").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left
            ' The stored integer is matched against CommandId and CommandText is displayed, so a
            ' row holding 143 shows "143-Documento-Inserção".
            gridGroupingControl1.TableDescriptor.Columns("ComandoId").Appearance.AnyRecordFieldCell.CellType = GridCellTypeName.ComboBox
            gridGroupingControl1.TableDescriptor.Columns("ComandoId").Appearance.AnyRecordFieldCell.DataSource = OperacoesComandos
            gridGroupingControl1.TableDescriptor.Columns("ComandoId").Appearance.AnyRecordFieldCell.DisplayMember = "CommandText"
            gridGroupingControl1.TableDescriptor.Columns("ComandoId").Appearance.AnyRecordFieldCell.ValueMember = "CommandId"
            gridGroupingControl1.TableDescriptor.Columns("ComandoId").Appearance.AnyRecordFieldCell.ShowButtons = GridShowButtons.Hide
            gridGroupingControl1.TableDescriptor.Columns("ComandoId").Width = 150
            gridGroupingControl1.TableDescriptor.Columns("ComandoStatus").HeaderText = "Estado"
            gridGroupingControl1.TableDescriptor.Columns("ComandoStatus").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left
            ' Same lookup pattern as ComandoId, but against the status table, so a stored 2 shows
            ' "2-Processada".
            gridGroupingControl1.TableDescriptor.Columns("ComandoStatus").Appearance.AnyRecordFieldCell.CellType = GridCellTypeName.ComboBox
            gridGroupingControl1.TableDescriptor.Columns("ComandoStatus").Appearance.AnyRecordFieldCell.DataSource = OperacoesStatus
            gridGroupingControl1.TableDescriptor.Columns("ComandoStatus").Appearance.AnyRecordFieldCell.DisplayMember = "CommandText"
            gridGroupingControl1.TableDescriptor.Columns("ComandoStatus").Appearance.AnyRecordFieldCell.ValueMember = "CommandId"
            gridGroupingControl1.TableDescriptor.Columns("ComandoStatus").Appearance.AnyRecordFieldCell.ShowButtons = GridShowButtons.Hide
            gridGroupingControl1.TableDescriptor.Columns("ComandoStatus").Width = 100

            ' Each call moves whatever sits at visible position 6 at that moment. The indices
            ' count positions after CallerId was removed, so adding, removing or reordering a
            ' column in the source changes which columns end up at positions 2 to 4.
            gridGroupingControl1.TableDescriptor.VisibleColumns.Move(6, 2)
            gridGroupingControl1.TableDescriptor.VisibleColumns.Move(6, 3)
            gridGroupingControl1.TableDescriptor.VisibleColumns.Move(6, 4)
            ' Multi-selection lets the remove button delete several operations in one
            ' confirmation.
            gridGroupingControl1.TableOptions.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.MultiExtended

            gridGroupingControl1.Table.DefaultCaptionRowHeight = 25
            gridGroupingControl1.TopLevelGroupOptions.ShowCaption = False

            gridGroupingControl1.GridVisualStyles = GridVisualStyles.Office2016Colorful
            gridGroupingControl1.GridOfficeScrollBars = OfficeScrollBars.Metro
            gridGroupingControl1.WantTabKey = False
            ' Removing before adding keeps the handler attached only once, even though this method
            ' runs on every date change and after every removal.
            RemoveHandler gridGroupingControl1.TableModel.QueryColWidth, AddressOf TableModel_QueryColWidth
            AddHandler gridGroupingControl1.TableModel.QueryColWidth, AddressOf TableModel_QueryColWidth

            gridGroupingControl1.TopLevelGroupOptions.ShowFilterBar = True
            gridGroupingControl1.TableModel.ReadOnly = True
            ' Enables filtering on every column, which works together with the filter bar turned
            ' on above.
            For Each column In gridGroupingControl1.TableDescriptor.Columns
                column.AllowFilter = True
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Operações Activação", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the column just past the last visible data column absorb the grid width left over by
    ''' the other columns.
    ''' </summary>
    Private Sub TableModel_QueryColWidth(ByVal sender As Object, ByVal e As GridRowColSizeEventArgs)
        ''to set width for RowHeaderColumn
        If e.Index = gridGroupingControl1.TableDescriptor.VisibleColumns.Count Then
            ' For example, a client width of 1000 with visible columns totalling 850 gives 1000 -
            ' 850 - 18 = 132 pixels for this column.
            e.Size = (gridGroupingControl1.ClientSize.Width - gridGroupingControl1.TableModel.ColWidths.GetTotal(0, gridGroupingControl1.TableDescriptor.VisibleColumns.Count - 1) - 18)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Supplies the lookup list for the ComandoId combo box; CommandId must match the integer
    ''' values stored in the operations table.
    ''' </summary>
    Private Function SysOperationsCommandsGet() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("CommandId", GetType(Integer))
        dt.Columns.Add("CommandText", GetType(String))
        dt.Rows.Add(140, "140-Cliente-Inserção")
        dt.Rows.Add(141, "141-Cliente-Alteração")
        dt.Rows.Add(142, "142-Cliente-Leitura")
        dt.Rows.Add(143, "143-Documento-Inserção")
        dt.Rows.Add(144, "144-Documento-Alteração")
        dt.Rows.Add(145, "145-Documento-Remoção")
        dt.Rows.Add(146, "146-Documento-Leitura")
        Return dt
    End Function
    ''' <summary>
    ''' Supplies the lookup list for the ComandoStatus combo box, using the same column names as the
    ''' command table so both are bound the same way.
    ''' </summary>
    Private Function SysOperationsStatusGet() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("CommandId", GetType(Integer))
        dt.Columns.Add("CommandText", GetType(String))
        dt.Rows.Add(0, "0-Não processada")
        dt.Rows.Add(1, "1-Emprocessamento")
        dt.Rows.Add(2, "2-Processada")
        Return dt
    End Function

    Private Sub dtpDesde_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDesde.ValueChanged
        ' Skips the rebuild while the Shown handler is setting the initial date.
        If mLoading Then Exit Sub
        GridDiagBuild()
    End Sub

    ''' <summary>
    ''' With no subscriber, RaiseEvent does nothing, so these buttons only work once the hosting
    ''' code handles the events.
    ''' </summary>
    Public Event ExportGridToExcel(ByVal grd As GridGroupingControl)
    Public Event PrintGrid(ByVal grd As GridGroupingControl, ByVal titulo As String, ByVal imagem As String)
    Private Sub BtImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtImprimir.Click
        ' The title "Operações" and an empty image string are handed to the subscriber as they
        ' stand.
        RaiseEvent PrintGrid(gridGroupingControl1, "Operações", "")
    End Sub
    Private Sub BtExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtExportar.Click
        RaiseEvent ExportGridToExcel(gridGroupingControl1)
    End Sub
    Private Sub BtRemover_Click(sender As Object, e As EventArgs) Handles BtRemover.Click
        Dim table As Syncfusion.Grouping.Table = gridGroupingControl1.Table
        Dim id As Integer = 0

        Try
            ' With no selection, nothing is asked and nothing is deleted.
            If table.SelectedRecords.Count > 0 Then
                ' Chooses the singular or plural wording from the selection count for the
                ' confirmation text.
                Dim registos As String = IIf(table.SelectedRecords.Count = 1, "da Operação", "das Operações")

                If MsgBox("Confirma a remoção " + registos + " ?",
                                       MsgBoxStyle.YesNo + MsgBoxStyle.Question,
                                       "Operações") = MsgBoxResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor

                    ' Deletes one Id at a time. If a delete throws, the loop stops; operations
                    ' already deleted stay deleted and the grid is not rebuilt, because the
                    ' rebuild below is skipped.
                    For Each rec In gridGroupingControl1.Table.SelectedRecords
                        ' TryParse overwrites id on each pass, so no value carries over from the
                        ' previous record.
                        Int32.TryParse(rec.Record.GetValue("Id").ToString, id)
                        isiKernel2020.HelpDb.ServiceOperationDeleteById(id)
                    Next

                    ' Rebuilding reloads from the database, so the removed rows disappear and the
                    ' selection is cleared.
                    GridDiagBuild()
                End If
            End If
        Catch ex As Exception
            Dim mensagem As String = "Surgiram problemas na remoção de Operações." & vbCrLf
            mensagem &= ex.Message
            'CAPTURO A PRIMEIRA INNER EXCEPTION
            If Not IsNothing(ex.InnerException) Then mensagem &= ex.InnerException.Message
            MsgBox(mensagem, MsgBoxStyle.Exclamation,
            "Operações")
        Finally
            ' Runs on every path, including a "No" answer, where the cursor was never changed.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
