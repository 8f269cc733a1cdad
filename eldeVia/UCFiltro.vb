' A filter-entry control with a text box and a button, placed over a grid cell, plus a cell model
' that widens such cells to fit a button bar. Updatemos must run before the control loses focus,
' because it stores the cell identity that the Leave handler uses to write the text into the
' record's Filtro field.
Imports Syncfusion.Windows.Forms.Grid.Grouping

Public Class UCFiltro
    Dim id As GridTableCellViewStyleInfoIdentity

    ''' <summary>
    ''' Places the text box 3 units from the left and 4 from the top and makes it narrower than the
    ''' control by the button width plus 6. For example, a control 200 wide with a 24-wide button
    ''' gives a 170-wide text box. It then loads the text and records which cell is being edited.
    ''' </summary>
    Public Sub Updatemos(ByVal texto As String, ByVal identidade As GridTableCellViewStyleInfoIdentity)
        TextBox1.Left = 3
        TextBox1.Top = 4
        TextBox1.SelectionStart = 0
        TextBox1.SelectionLength = 0
        TextBox1.Width = (MyBase.Width) - ButtonAdv1.Width - 6
        TextBox1.Text = texto
        id = identidade
    End Sub

    Private Sub UCFiltro_Enter(sender As Object, e As EventArgs) Handles Me.Enter
    End Sub

    Private Sub UCFiltro_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        ' Writes the text on every loss of focus, whether or not it changed.
        id.DisplayElement.GetRecord().SetValue("Filtro", TextBox1.Text)
    End Sub

    Private Sub ButtonAdv1_Click(sender As Object, e As EventArgs) Handles ButtonAdv1.Click
        ' Opens the dialog modally and only reports its Cancelou flag in a message box; nothing is
        ' written back to the cell.
        Dim ff As New FrmFiltro
        ff.ShowDialog()
        If ff.Cancelou Then
            MsgBox("Cancelou")
        Else
            MsgBox("OK")
        End If
        ff.Dispose()
    End Sub

    Private Sub TextBox1_Validated(sender As Object, e As EventArgs) Handles TextBox1.Validated
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class

Public Class FiltroCellModel
    Inherits GridStaticCellModel

    ''' <summary>
    ''' Constructor used when the model is deserialized.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    Friend ddForm As FrmFiltro
    Private Shared customControl As UCFiltro

    Public Sub New(ByVal grid As Syncfusion.Windows.Forms.Grid.GridModel, ByVal ddForm As FrmFiltro)
        MyBase.New(grid)
        Me.ddForm = ddForm

        ' The button bar is 16 units wide and 20 high.
        ButtonBarSize = New Size(16, 20)
    End Sub

    Public Overrides Function CreateRenderer(ByVal control As Syncfusion.Windows.Forms.Grid.GridControlBase) As Syncfusion.Windows.Forms.Grid.GridCellRendererBase
        Return New DropDownFormCellRenderer(control, Me)
    End Function

    ' Add the ButtonBarSize.Width to the PreferredClientSize.
    Protected Overrides Function OnQueryPrefferedClientSize(ByVal g As Graphics, ByVal rowIndex As Integer, ByVal colIndex As Integer, ByVal style As Syncfusion.Windows.Forms.Grid.GridStyleInfo, ByVal queryBounds As Syncfusion.Windows.Forms.Grid.GridQueryBounds) As Size
        Dim sz As Size = MyBase.OnQueryPrefferedClientSize(g, rowIndex, colIndex, style, queryBounds)
        ' For example, a base width of 60 becomes 76.
        sz.Width += ButtonBarSize.Width
        Return sz
    End Function
End Class
