' A grid cell renderer that adds a combo-style button, and on a click opens a filter dialog loaded
' from the clicked row, then writes the dialog's result back into the cell. The dialog object is
' taken from the cell model, not created here. The cell's text, the cell to its left and fixed
' columns 2 and 3 are fed into the dialog.
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid


Public Class DropDownFormCellRenderer
    Inherits GridStaticCellRenderer

    '#################################################################################################################################################################################################
    Friend ddForm As FrmFiltro

    '#################################################################################################################################################################################################
    Public Sub New(grid As GridControlBase, cellModel As GridCellModelBase)

        MyBase.New(grid, cellModel)

        ' The cast throws if the model passed in is not a FiltroCellModel.
        ddForm = CType(MyBase.Model, FiltroCellModel).ddForm

        'Add a ComboBoxButton
        Me.AddButton(New GridCellComboBoxButton(Me))
    End Sub

    '#################################################################################################################################################################################################
    Protected Overrides Sub OnButtonClicked(rowIndex As Integer, colIndex As Integer, button As Integer)
        MyBase.Grid.CurrentCell.MoveTo(rowIndex, colIndex)

        ddForm.SetValuesFromString(MyBase.Grid.Model(rowIndex, colIndex).Text)
        ' The command text comes from the column directly left of the clicked cell.
        ddForm.Comando = MyBase.Grid.Model(rowIndex, colIndex - 1).Text
        ddForm.ColunaAlias = MyBase.Grid.Model(rowIndex, 2).Text
        ddForm.Coluna = MyBase.Grid.Model(rowIndex, 3).Text

        Dim r As Rectangle = MyBase.Grid.RangeInfoToRectangle(GridRangeInfo.Cell(rowIndex, colIndex))
        ' Places the dialog just below the cell's bottom-left corner, in screen coordinates.
        ddForm.Location = MyBase.Grid.PointToScreen(New Point(r.Left, r.Bottom))

        ' Only OK writes back, so a cancelled dialog leaves the cell text unchanged.
        If ddForm.ShowDialog() = DialogResult.OK Then
            MyBase.Grid.Model(rowIndex, colIndex).Text = ddForm.GetValuesToString()
            Dim range As GridRangeInfo = GridRangeInfo.Cells(rowIndex, colIndex, rowIndex, colIndex)
            ' Repaints just this one cell so the new text shows.
            MyBase.Grid.RefreshRange(range)
        End If
    End Sub

    '#################################################################################################################################################################################################
End Class
