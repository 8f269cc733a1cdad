' Stand-in for the Syncfusion GridGroupingControl (paid, not served): a DataGridView that shows
' the rows of a DataTable through a table descriptor (header texts, visible and grouped columns,
' cell styles) and raises the grid's events as the program's screens use them.
Imports Syncfusion.Grouping

Namespace Syncfusion.Windows.Forms.Grid.Grouping
    Public Enum GridTableCellType
        ColumnHeaderCell
        CaptionCell
        RecordFieldCell
        AlternateRecordFieldCell
    End Enum

    Public Class GridColumnAppearance
        Public ReadOnly Property AnyRecordFieldCell As New GridTableCellStyleInfo
    End Class

    Public Class GridColumnDescriptor
        Public ReadOnly Property Name As String
        Public Property HeaderText As String
        Public Property Width As Integer = 100
        Public Property AllowFilter As Boolean
        Public ReadOnly Property Appearance As New GridColumnAppearance
        Friend DataType As Type
        Friend Sub New(ByVal name As String, ByVal type As Type)
            Me.Name = name
            HeaderText = name
            DataType = type
        End Sub
    End Class

    Public Class GridColumnDescriptorCollection
        Inherits List(Of GridColumnDescriptor)
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As GridColumnDescriptor
            Get
                Dim c As GridColumnDescriptor = Find(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If c Is Nothing Then Throw New ArgumentException("A coluna " & name & " não existe.")
                Return c
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Names of the shown columns, in the order shown.
    ''' </summary>
    Public Class GridColumnNameCollection
        Inherits List(Of String)
        Friend Owner As GridGroupingControl
        Public Shadows Sub Add(ByVal name As String)
            MyBase.Add(name)
            Owner.ScheduleRefresh()
        End Sub
        Public Shadows Sub Remove(ByVal name As String)
            MyBase.Remove(name)
            Owner.ScheduleRefresh()
        End Sub
        Public Shadows Sub Clear()
            MyBase.Clear()
            Owner.ScheduleRefresh()
        End Sub
        ''' <summary>
        ''' Takes the column at position from out and puts it back at position [to].
        ''' </summary>
        Public Sub Move(ByVal from As Integer, ByVal [to] As Integer)
            Dim name As String = Item(from)
            RemoveAt(from)
            Insert([to], name)
            Owner.ScheduleRefresh()
        End Sub
    End Class

    Public Class GridTableDescriptor
        Public Property AllowNew As Boolean
        Public ReadOnly Property Columns As New GridColumnDescriptorCollection
        Public ReadOnly Property VisibleColumns As New GridColumnNameCollection
        Public ReadOnly Property GroupedColumns As New GridColumnNameCollection
    End Class

    Public Class GridTableOptions
        Friend Owner As GridGroupingControl
        Private mMode As SelectionMode = SelectionMode.None
        Public Property IndentWidth As Integer = 20
        Public Property ListBoxSelectionMode As SelectionMode
            Get
                Return mMode
            End Get
            Set(value As SelectionMode)
                mMode = value
                Owner.ScheduleRefresh()
            End Set
        End Property
    End Class

    Public Class GridGroupOptions
        ''' <summary>
        ''' The grid here reads none of these options, so group headers, footers and the filter bar
        ''' never appear, whereas the library shows each one its option turns on.
        ''' </summary>
        Public Property ShowCaption As Boolean = True
        Public Property ShowGroupHeader As Boolean
        Public Property ShowGroupFooter As Boolean
        Public Property ShowFilterBar As Boolean
    End Class

    Public Class GridTableCellViewStyleInfoIdentity
        Public Property TableCellType As GridTableCellType
        Public Property DisplayElement As Element
        Public Property Column As GridColumnDescriptor
        Public Property GroupedColumn As GridColumnDescriptor
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
    End Class

    Public Class GridTableCellStyleInfo
        Inherits GridStyleInfo
        Public Property TableCellIdentity As New GridTableCellViewStyleInfoIdentity
    End Class

    Public Class GridTableCellStyleInfoEventArgs
        Inherits EventArgs
        Public ReadOnly Property Style As GridTableCellStyleInfo
        Public ReadOnly Property TableCellIdentity As GridTableCellViewStyleInfoIdentity
        Friend Sub New(ByVal style As GridTableCellStyleInfo)
            Me.Style = style
            TableCellIdentity = style.TableCellIdentity
        End Sub
    End Class

    Public Class GridPrepareViewStyleInfoEventArgs
        Inherits EventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property Style As GridStyleInfo
    End Class

    Public Class GridTableControlPrepareViewStyleInfoEventArgs
        Inherits EventArgs
        Public Property TableControl As GridTableControl
        Public Property Inner As GridPrepareViewStyleInfoEventArgs
    End Class

    Public Class GridTableControlCancelEventArgs
        Inherits EventArgs
        Public Property TableControl As GridTableControl
        Public Property Inner As New CancelEventArgs
    End Class

    Public Class GridTableControlCurrentCellShowingDropDownEventArgs
        Inherits EventArgs
        Public Property TableControl As GridTableControl
        Public Property Inner As New CancelEventArgs
    End Class

    Public Class GridColWidths
        Friend ReadOnly Widths As New List(Of Integer)
        Public Function GetTotal(ByVal from As Integer, ByVal [to] As Integer) As Integer
            Dim t As Integer = 0
            For i As Integer = Math.Max(from, 0) To Math.Min([to], Widths.Count - 1)
                t += Widths(i)
            Next
            Return t
        End Function
    End Class

    Public Class GridModelRowColOptions
        Public ReadOnly Property HeaderCount As Integer = 0
    End Class

    Public Class GridModelProperties
        Public Property PrintFrame As Boolean = True
    End Class

    ''' <summary>
    ''' Rows are DisplayElements' indexes; column 0 is the row header, then one indent column per
    ''' grouped column, then the visible columns.
    ''' </summary>
    Public Class GridTableModel
        Inherits GridModel
        Public Event QueryColWidth(ByVal sender As Object, ByVal e As GridRowColSizeEventArgs)
        Public Property [ReadOnly] As Boolean
        Public ReadOnly Property ColWidths As New GridColWidths
        Public ReadOnly Property Cols As New GridModelRowColOptions
        Public ReadOnly Property Properties As New GridModelProperties
        Public ReadOnly Property ActiveGridView As GridTableControl
        Friend ReadOnly Owner As GridGroupingControl
        Friend Sub New(ByVal owner As GridGroupingControl, ByVal control As GridTableControl)
            Me.Owner = owner
            ActiveGridView = control
        End Sub
        Public Function GetColumnIndentCount() As Integer
            Return 1 + Owner.TableDescriptor.GroupedColumns.Count
        End Function
        Default Public Overrides ReadOnly Property Item(ByVal rowIndex As Integer, ByVal colIndex As Integer) As GridStyleInfo
            Get
                Return Owner.CellStyle(rowIndex, colIndex)
            End Get
        End Property
        ''' <summary>
        ''' This is raised only when widths are applied, on a rebuild or a resize, rather than on
        ''' each query as in the library. A handled size under 20 is raised to 20, so a handler
        ''' cannot hide a column by giving it 0, as it can in the library.
        ''' </summary>
        Friend Function RaiseQueryColWidth(ByVal index As Integer, ByVal size As Integer) As Integer
            Dim e As New GridRowColSizeEventArgs With {.Index = index, .Size = size}
            RaiseEvent QueryColWidth(Me, e)
            Return If(e.Handled, Math.Max(e.Size, 20), size)
        End Function
    End Class

    Public Class GridTableControl
        Inherits GridControlBase
        Public ReadOnly Property GroupingControl As GridGroupingControl
        Private ReadOnly mCurrentCell As New GridCurrentCell
        Friend Sub New(ByVal owner As GridGroupingControl)
            GroupingControl = owner
        End Sub
        Public Overrides ReadOnly Property Model As GridModel
            Get
                Return GroupingControl.TableModel
            End Get
        End Property
        Public Overrides ReadOnly Property CurrentCell As GridCurrentCell
            Get
                Return mCurrentCell
            End Get
        End Property
        Public Function GetTableViewStyleInfo(ByVal rowIndex As Integer, ByVal colIndex As Integer) As GridTableCellStyleInfo
            Return GroupingControl.CellStyle(rowIndex, colIndex)
        End Function
        ''' <summary>
        ''' Only the range's top-left cell is measured, not the whole range as in the library.
        ''' Table-model row r and column c map to view row r - 1 and view column c - 1, so (3, 2) is
        ''' the view's cell at row 2, column 1; anything outside the view gives an empty rectangle.
        ''' </summary>
        Public Overrides Function RangeInfoToRectangle(ByVal range As GridRangeInfo) As Rectangle
            Return GroupingControl.CellRectangle(range.Top, range.Left)
        End Function
        Public Overrides Function PointToScreen(ByVal p As Point) As Point
            Return GroupingControl.View.PointToScreen(p)
        End Function
        ''' <summary>
        ''' The range is ignored: the whole view is rebuilt on a later message, whereas the library
        ''' repaints only the given cells.
        ''' </summary>
        Public Overrides Sub RefreshRange(ByVal range As GridRangeInfo)
            GroupingControl.ScheduleRefresh()
        End Sub
    End Class

    Public Class GridGroupingControl
        Inherits UserControl
        Implements ISupportInitialize

        Public Event QueryCellStyleInfo(ByVal sender As Object, ByVal e As GridTableCellStyleInfoEventArgs)
        Public Event TableControlPrepareViewStyleInfo(ByVal sender As Object, ByVal e As GridTableControlPrepareViewStyleInfoEventArgs)
        Public Event TableControlCurrentCellValidating(ByVal sender As Object, ByVal e As GridTableControlCancelEventArgs)
        Public Event TableControlCurrentCellShowingDropDown(ByVal sender As Object, ByVal e As GridTableControlCurrentCellShowingDropDownEventArgs)

        Friend WithEvents View As New DataGridView
        Private mDataSource As Object
        Private mDirty As Boolean
        Private mPending As Boolean
        Private mBuilding As Boolean
        Private ReadOnly mRenderers As New Dictionary(Of String, GridCellRendererBase)

        Public ReadOnly Property TableDescriptor As New GridTableDescriptor
        Public ReadOnly Property Table As New Table
        Public ReadOnly Property TableControl As GridTableControl
        Public ReadOnly Property TableModel As GridTableModel
        Public ReadOnly Property TableOptions As New GridTableOptions
        Public ReadOnly Property TopLevelGroupOptions As New GridGroupOptions
        Public Property WantTabKey As Boolean = True
        Public Property GridVisualStyles As GridVisualStyles
        Public Property GridOfficeScrollBars As OfficeScrollBars
        Public Property ColorStyles As ColorStyles
        Public Property AlphaBlendSelectionColor As Color
        Public Property ShowCurrentCellBorderBehavior As GridShowCurrentCellBorder
        Public Property UseRightToLeftCompatibleTextBox As Boolean
        Public Property VersionInfo As String
        Private mBrowseOnly As Boolean

        Public Sub New()
            TableControl = New GridTableControl(Me)
            TableModel = New GridTableModel(Me, TableControl)
            TableDescriptor.VisibleColumns.Owner = Me
            TableDescriptor.GroupedColumns.Owner = Me
            TableOptions.Owner = Me
            Table.Ensure = AddressOf EnsureView
            Table.Changed = AddressOf ScheduleRefresh
            View.Dock = DockStyle.Fill
            ' No row for a new record is ever offered, whatever TableDescriptor.AllowNew says,
            ' whereas the library shows one when it is set.
            View.AllowUserToAddRows = False
            View.AllowUserToDeleteRows = False
            View.RowHeadersWidth = 20
            View.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            Controls.Add(View)
        End Sub

        Public Property BrowseOnly As Boolean
            Get
                Return mBrowseOnly
            End Get
            Set(value As Boolean)
                mBrowseOnly = value
                ScheduleRefresh()
            End Set
        End Property

        ''' <summary>
        ''' Only a DataTable gives columns and rows; any other source leaves the grid empty, whereas
        ''' the library binds to any list. Only ColumnChanged and RowDeleted are followed, so a row
        ''' added to the table shows only when something else schedules a rebuild, whereas the
        ''' library follows every list change.
        ''' </summary>
        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                Dim old As DataTable = TryCast(mDataSource, DataTable)
                If old IsNot Nothing Then
                    RemoveHandler old.ColumnChanged, AddressOf DataChanged
                    RemoveHandler old.RowDeleted, AddressOf DataChanged
                End If
                mDataSource = value
                TableDescriptor.Columns.Clear()
                TableDescriptor.VisibleColumns.Clear()
                Dim dt As DataTable = TryCast(value, DataTable)
                If dt IsNot Nothing Then
                    For Each c As DataColumn In dt.Columns
                        TableDescriptor.Columns.Add(New GridColumnDescriptor(c.ColumnName, c.DataType))
                        TableDescriptor.VisibleColumns.Add(c.ColumnName)
                    Next
                    AddHandler dt.ColumnChanged, AddressOf DataChanged
                    AddHandler dt.RowDeleted, AddressOf DataChanged
                End If
                ScheduleRefresh()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Sub DataChanged(ByVal sender As Object, ByVal e As EventArgs)
            ScheduleRefresh()
        End Sub

        ''' <summary>
        ''' Marks the view stale and rebuilds it once the caller's setup has run.
        ''' </summary>
        Friend Sub ScheduleRefresh()
            mDirty = True
            If mPending OrElse mBuilding OrElse Not IsHandleCreated Then Return
            mPending = True
            BeginInvoke(New MethodInvoker(Sub()
                                              mPending = False
                                              RefreshView()
                                          End Sub))
        End Sub

        Friend Sub EnsureView()
            If mDirty AndAlso Not mBuilding Then RefreshView()
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            If mDirty Then ScheduleRefresh()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If Not mBuilding AndAlso View.Columns.Count > 0 Then ApplyWidths()
        End Sub

        Friend ReadOnly Property IndentCount As Integer
            Get
                Return TableDescriptor.GroupedColumns.Count
            End Get
        End Property

        ''' <summary>
        ''' The style of a table-model cell, after QueryCellStyleInfo.
        ''' </summary>
        Friend Function CellStyle(ByVal rowIndex As Integer, ByVal colIndex As Integer) As GridTableCellStyleInfo
            EnsureView()
            Dim els As List(Of Element) = Table.DisplayElements
            Dim el As Element = If(rowIndex >= 0 AndAlso rowIndex < els.Count, els(rowIndex), Nothing)
            Dim v As Integer = colIndex - 1 - IndentCount
            Dim col As GridColumnDescriptor = Nothing
            If v >= 0 AndAlso v < TableDescriptor.VisibleColumns.Count Then col = TableDescriptor.Columns(TableDescriptor.VisibleColumns(v))
            Return StyleFor(el, col, rowIndex, colIndex)
        End Function

        Friend Function StyleFor(ByVal el As Element, ByVal col As GridColumnDescriptor, ByVal rowIndex As Integer, ByVal colIndex As Integer) As GridTableCellStyleInfo
            Dim st As New GridTableCellStyleInfo
            Dim id As GridTableCellViewStyleInfoIdentity = st.TableCellIdentity
            id.DisplayElement = el
            id.Column = col
            id.RowIndex = rowIndex
            id.ColIndex = colIndex
            If TableDescriptor.GroupedColumns.Count > 0 Then id.GroupedColumn = TableDescriptor.Columns(TableDescriptor.GroupedColumns(0))
            If TypeOf el Is Record Then
                id.TableCellType = GridTableCellType.RecordFieldCell
                If col IsNot Nothing Then
                    st.CopyFrom(col.Appearance.AnyRecordFieldCell)
                    If col.DataType Is GetType(Boolean) AndAlso st.CellType = GridCellTypeName.TextBox Then st.CellType = GridCellTypeName.CheckBox
                    st.CellValue = CType(el, Record).GetValue(col.Name)
                End If
            ElseIf TypeOf el Is CaptionRow Then
                id.TableCellType = GridTableCellType.CaptionCell
                st.CellValue = el.ParentGroup.Category
            Else
                id.TableCellType = GridTableCellType.ColumnHeaderCell
                If col IsNot Nothing Then st.CellValue = col.HeaderText
            End If
            RaiseEvent QueryCellStyleInfo(Me, New GridTableCellStyleInfoEventArgs(st))
            ' Text set while the style is queried only changes what the cell shows; from here on
            ' it writes to the record, as GridModel(row, col).Text does.
            If TypeOf el Is Record AndAlso col IsNot Nothing Then
                Dim rec As Record = CType(el, Record)
                Dim name As String = col.Name
                st.TextSetter = Sub(t) rec.SetValue(name, t)
            End If
            Return st
        End Function

        Friend Function CellRectangle(ByVal rowIndex As Integer, ByVal colIndex As Integer) As Rectangle
            If rowIndex >= 1 AndAlso rowIndex - 1 < View.Rows.Count AndAlso colIndex >= 1 AndAlso colIndex - 1 < View.Columns.Count Then
                Return View.GetCellDisplayRectangle(colIndex - 1, rowIndex - 1, False)
            End If
            Return Rectangle.Empty
        End Function

        Private Function Renderer(ByVal cellType As String) As GridCellRendererBase
            If Not mRenderers.ContainsKey(cellType) Then mRenderers(cellType) = TableModel.CellModels(cellType).CreateRenderer(TableControl)
            Return mRenderers(cellType)
        End Function

        ''' <summary>
        ''' Rebuilds the rows: one per display element, with the visible columns' styled text.
        ''' </summary>
        Friend Sub RefreshView()
            mBuilding = True
            mDirty = False
            Try
                Dim curRow As Integer = If(View.CurrentCell Is Nothing, -1, View.CurrentCell.RowIndex)
                Dim curCol As Integer = If(View.CurrentCell Is Nothing, -1, View.CurrentCell.ColumnIndex)
                Dim firstRow As Integer = View.FirstDisplayedScrollingRowIndex
                Dim dt As DataTable = TryCast(mDataSource, DataTable)
                ' Only the first grouped column groups the records, though every grouped column
                ' adds an indent column. The library nests one group level per grouped column.
                Table.Load(dt, If(TableDescriptor.GroupedColumns.Count > 0, TableDescriptor.GroupedColumns(0), Nothing))
                View.CurrentCell = Nothing
                View.Rows.Clear()
                View.Columns.Clear()
                View.ReadOnly = BrowseOnly OrElse TableModel.ReadOnly
                View.MultiSelect = TableOptions.ListBoxSelectionMode = SelectionMode.MultiExtended OrElse TableOptions.ListBoxSelectionMode = SelectionMode.MultiSimple
                View.SelectionMode = If(TableOptions.ListBoxSelectionMode = SelectionMode.None, DataGridViewSelectionMode.CellSelect, DataGridViewSelectionMode.FullRowSelect)
                If dt Is Nothing Then Return
                For i As Integer = 1 To IndentCount
                    View.Columns.Add(New DataGridViewTextBoxColumn With {.ReadOnly = True, .SortMode = DataGridViewColumnSortMode.NotSortable})
                Next
                For Each name As String In TableDescriptor.VisibleColumns
                    Dim col As GridColumnDescriptor = TableDescriptor.Columns(name)
                    Dim app As GridStyleInfo = col.Appearance.AnyRecordFieldCell
                    Dim vc As DataGridViewColumn
                    If col.DataType Is GetType(Boolean) AndAlso app.CellType = GridCellTypeName.TextBox Then
                        vc = New DataGridViewCheckBoxColumn
                    ElseIf app.CellType = GridCellTypeName.ComboBox AndAlso Not View.ReadOnly AndAlso TypeOf app.DataSource Is DataTable Then
                        Dim cc As New DataGridViewComboBoxColumn With {.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton}
                        For Each r As DataRow In CType(app.DataSource, DataTable).Rows
                            cc.Items.Add(r(app.DisplayMember).ToString())
                        Next
                        vc = cc
                    Else
                        vc = New DataGridViewTextBoxColumn
                    End If
                    vc.Name = name
                    vc.HeaderText = col.HeaderText
                    ' Clicking a header never sorts here, whereas the library sorts by a column
                    ' when its header is clicked.
                    vc.SortMode = DataGridViewColumnSortMode.NotSortable
                    vc.DefaultCellStyle.Alignment = If(app.HorizontalAlignment = GridHorizontalAlignment.Center, DataGridViewContentAlignment.MiddleCenter, If(app.HorizontalAlignment = GridHorizontalAlignment.Right, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft))
                    vc.DefaultCellStyle.WrapMode = If(app.WrapText, DataGridViewTriState.True, DataGridViewTriState.False)
                    View.Columns.Add(vc)
                Next
                Dim els As List(Of Element) = Table.DisplayElements
                For r As Integer = 1 To els.Count - 1
                    Dim el As Element = els(r)
                    Dim vr As DataGridViewRow = View.Rows(View.Rows.Add())
                    vr.Tag = el
                    If TypeOf el Is CaptionRow Then
                        vr.ReadOnly = True
                        vr.DefaultCellStyle.BackColor = Color.Gainsboro
                        vr.DefaultCellStyle.Font = New Font(View.Font, FontStyle.Bold)
                        vr.Cells(0).Value = If(el.ParentGroup.IsExpanded, "-", "+")
                        vr.Cells(IndentCount).Value = StyleFor(el, Nothing, r, 0).DisplayText()
                        Continue For
                    End If
                    For c As Integer = IndentCount To View.Columns.Count - 1
                        Dim tc As Integer = c + 1
                        Dim st As GridTableCellStyleInfo = StyleFor(el, TableDescriptor.Columns(View.Columns(c).Name), r, tc)
                        Dim cell As DataGridViewCell = vr.Cells(c)
                        If TypeOf cell Is DataGridViewCheckBoxCell Then
                            cell.Value = Not IsDBNull(st.CellValue) AndAlso CBool(st.CellValue)
                        Else
                            cell.Value = st.DisplayText()
                        End If
                        ' The library draws such a cell with its model's renderer; here the cell
                        ' is instead made read-only and tinted, and a click anywhere in it reaches
                        ' the renderer as a click on button 0.
                        If TableModel.CellModels.ContainsKey(st.CellType) Then
                            cell.ReadOnly = True
                            cell.Style.BackColor = Color.LightYellow
                            cell.Tag = st.CellType
                        ElseIf st.ReadOnly Then
                            cell.ReadOnly = True
                        End If
                        ' This is raised only for record cells during a rebuild, not for headers
                        ' or captions as in the library. Only Font.Bold from a handler's changes
                        ' reaches the cell, since its value is already set. Because StyleFor
                        ' attached TextSetter, setting Style.Text here writes to the record,
                        ' whereas the library only changes what is drawn.
                        Dim pe As New GridTableControlPrepareViewStyleInfoEventArgs With {.TableControl = TableControl, .Inner = New GridPrepareViewStyleInfoEventArgs With {.RowIndex = r, .ColIndex = tc, .Style = st}}
                        RaiseEvent TableControlPrepareViewStyleInfo(Me, pe)
                        If st.Font.Bold Then cell.Style.Font = New Font(View.Font, FontStyle.Bold)
                    Next
                Next
                ApplyWidths()
                If curRow >= 0 AndAlso curRow < View.Rows.Count AndAlso curCol >= 0 AndAlso curCol < View.Columns.Count Then
                    View.CurrentCell = View.Rows(curRow).Cells(curCol)
                End If
                If firstRow >= 0 AndAlso firstRow < View.Rows.Count Then View.FirstDisplayedScrollingRowIndex = firstRow
                View.ClearSelection()
                UpdateSelection()
            Finally
                mBuilding = False
            End Try
        End Sub

        ''' <summary>
        ''' Column widths from the descriptors, each offered to QueryColWidth in table-model order.
        ''' </summary>
        Private Sub ApplyWidths()
            Dim w As List(Of Integer) = TableModel.ColWidths.Widths
            w.Clear()
            Dim n As Integer = 1 + IndentCount + TableDescriptor.VisibleColumns.Count
            For c As Integer = 0 To n - 1
                Dim size As Integer
                If c = 0 Then
                    size = View.RowHeadersWidth
                ElseIf c <= IndentCount Then
                    size = TableOptions.IndentWidth
                Else
                    size = TableDescriptor.Columns(TableDescriptor.VisibleColumns(c - 1 - IndentCount)).Width
                End If
                w.Add(size)
                w(c) = TableModel.RaiseQueryColWidth(c, size)
            Next
            For c As Integer = 0 To Math.Min(View.Columns.Count, n - 1) - 1
                View.Columns(c).Width = Math.Max(w(c + 1), 5)
            Next
        End Sub

        Private Sub UpdateSelection()
            Table.SelectedRecordsList.Clear()
            If TableOptions.ListBoxSelectionMode = SelectionMode.None Then Return
            For Each vr As DataGridViewRow In View.SelectedRows
                If TypeOf vr.Tag Is Record Then Table.SelectedRecordsList.Add(New SelectedRecord(CType(vr.Tag, Record)))
            Next
        End Sub

        Private Sub View_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles View.SelectionChanged
            If Not mBuilding Then UpdateSelection()
        End Sub

        Private Sub View_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles View.CurrentCellChanged
            If View.CurrentCell Is Nothing Then Return
            Table.CurrentRecord = TryCast(View.Rows(View.CurrentCell.RowIndex).Tag, Record)
            TableControl.CurrentCell.MoveTo(View.CurrentCell.RowIndex + 1, View.CurrentCell.ColumnIndex + 1)
        End Sub

        Private Sub View_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles View.CellClick
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim vr As DataGridViewRow = View.Rows(e.RowIndex)
            If TypeOf vr.Tag Is CaptionRow Then
                CType(vr.Tag, CaptionRow).ParentGroup.IsExpanded = Not CType(vr.Tag, CaptionRow).ParentGroup.IsExpanded
            ElseIf TypeOf vr.Cells(e.ColumnIndex).Tag Is String Then
                ' A cell of a registered cell model: its button opens what the renderer shows.
                Renderer(CStr(vr.Cells(e.ColumnIndex).Tag)).ClickButton(e.RowIndex + 1, e.ColumnIndex + 1, 0)
            End If
        End Sub

        Private Sub View_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles View.CurrentCellDirtyStateChanged
            If View.IsCurrentCellDirty AndAlso (TypeOf View.CurrentCell Is DataGridViewCheckBoxCell OrElse TypeOf View.CurrentCell Is DataGridViewComboBoxCell) Then
                View.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End Sub

        Private Sub View_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles View.EditingControlShowing
            If TypeOf View.CurrentCell Is DataGridViewComboBoxCell Then
                ' Cancel on these arguments is never read, so the list still drops down, whereas
                ' in the library it stops the drop-down.
                RaiseEvent TableControlCurrentCellShowingDropDown(Me, New GridTableControlCurrentCellShowingDropDownEventArgs With {.TableControl = TableControl})
            End If
        End Sub

        ''' <summary>
        ''' A caption row shows only its expander and caption; its check box and combo cells stay blank.
        ''' </summary>
        Private Sub View_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles View.CellPainting
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso TypeOf View.Rows(e.RowIndex).Tag Is CaptionRow AndAlso Not TypeOf View.Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewTextBoxCell Then
                e.PaintBackground(e.CellBounds, False)
                e.Handled = True
            End If
        End Sub

        Private Sub View_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles View.DataError
            e.ThrowException = False
        End Sub

        ''' <summary>
        ''' An edited cell is validated through TableControlCurrentCellValidating with the editor's
        ''' text, then written to its record.
        ''' </summary>
        Private Sub View_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles View.CellValueChanged
            If mBuilding OrElse e.RowIndex < 0 OrElse e.ColumnIndex < IndentCount Then Return
            Dim rec As Record = TryCast(View.Rows(e.RowIndex).Tag, Record)
            If rec Is Nothing Then Return
            Dim col As GridColumnDescriptor = TableDescriptor.Columns(View.Columns(e.ColumnIndex).Name)
            Dim cell As DataGridViewCell = View.Rows(e.RowIndex).Cells(e.ColumnIndex)
            Dim value As Object = cell.Value
            Dim app As GridStyleInfo = col.Appearance.AnyRecordFieldCell
            If TypeOf cell Is DataGridViewComboBoxCell Then
                For Each r As DataRow In CType(app.DataSource, DataTable).Rows
                    If r(app.DisplayMember).ToString() = CStr(cell.Value) Then value = r(app.ValueMember)
                Next
            End If
            Table.CurrentRecord = rec
            TableControl.CurrentCell.MoveTo(e.RowIndex + 1, e.ColumnIndex + 1)
            TableControl.CurrentCell.Renderer.ControlText = If(value Is Nothing, "", value.ToString())
            Dim ce As New GridTableControlCancelEventArgs With {.TableControl = TableControl}
            RaiseEvent TableControlCurrentCellValidating(Me, ce)
            ' This runs after the DataGridView has taken the value and closed its editor. Cancel
            ' only skips writing to the record, so the rebuild shows the old value again, whereas
            ' in the library Cancel keeps the current cell in edit.
            If Not ce.Inner.Cancel Then rec.SetValue(col.Name, value)
            ScheduleRefresh()
        End Sub

        ''' <summary>
        ''' The visible columns with the widths the grid shows them at.
        ''' </summary>
        Friend Function ShownColumns() As List(Of GridColumnDescriptor)
            EnsureView()
            Return TableDescriptor.VisibleColumns.Select(Function(n) TableDescriptor.Columns(n)).ToList()
        End Function

        Friend Function ShownWidth(ByVal visibleIndex As Integer) As Integer
            Dim i As Integer = visibleIndex + 1 + IndentCount
            Return If(i < TableModel.ColWidths.Widths.Count, TableModel.ColWidths.Widths(i), 100)
        End Function

        ''' <summary>
        ''' Every record's text as the grid shows it, one array per record.
        ''' </summary>
        Friend Function ShownRows() As List(Of String())
            Dim cols As List(Of GridColumnDescriptor) = ShownColumns()
            Dim rows As New List(Of String())
            For Each rec As Record In Table.Records
                rows.Add(cols.Select(Function(c) StyleFor(rec, c, -1, -1).DisplayText()).ToArray())
            Next
            Return rows
        End Function
    End Class
End Namespace
