' Stand-in for the Syncfusion grid cell models, styles and renderers (paid, not served).

Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridShowCurrentCellBorder
        [Default]
        GrayWhenLostFocus
        Sheridan
    End Enum
    Public Enum GridHorizontalAlignment
        Left
        Center
        Right
    End Enum
    Public Enum GridVerticalAlignment
        Top
        Middle
        Bottom
    End Enum
    Public Enum GridShowButtons
        Show
        Hide
    End Enum
    Public Enum GridDropDownStyle
        Exclusive
        Resizable
    End Enum
    Public Enum GridQueryBounds
        Height
        Width
    End Enum

    Public NotInheritable Class GridCellTypeName
        Public Const TextBox As String = "TextBox"
        Public Const ComboBox As String = "ComboBox"
        Public Const CheckBox As String = "CheckBox"
    End Class

    Public NotInheritable Class GridUtil
        Public Shared Function CenterPoint(ByVal rect As Rectangle) As Point
            Return New Point(rect.Left + rect.Width \ 2, rect.Top + rect.Height \ 2)
        End Function
    End Class

    Public Class GridFontInfo
        Public Property Bold As Boolean
    End Class

    ''' <summary>
    ''' A cell's style. Text is what the cell shows; when it was not set, it is made from CellValue.
    ''' A style taken from GridModel(row, col) writes its Text back to the record.
    ''' </summary>
    Public Class GridStyleInfo
        Private mText As String
        Friend TextSetter As Action(Of String)
        Public Property CellValue As Object
        Public Property CellType As String = GridCellTypeName.TextBox
        Public Property [ReadOnly] As Boolean
        Public ReadOnly Property Font As New GridFontInfo
        Public Property Format As String = ""
        Public Property DataSource As Object
        Public Property DisplayMember As String = ""
        Public Property ValueMember As String = ""
        Public Property HorizontalAlignment As GridHorizontalAlignment
        Public Property VerticalAlignment As GridVerticalAlignment
        Public Property WrapText As Boolean = True
        Public Property Trimming As StringTrimming
        Public Property ShowButtons As GridShowButtons
        Public Property DropDownStyle As GridDropDownStyle
        Public Property [Text] As String
            Get
                If mText IsNot Nothing Then Return mText
                If CellValue Is Nothing OrElse CellValue Is DBNull.Value Then Return ""
                If Format <> "" AndAlso TypeOf CellValue Is IFormattable Then Return CType(CellValue, IFormattable).ToString(Format, Nothing)
                Return CellValue.ToString()
            End Get
            Set(value As String)
                mText = value
                If TextSetter IsNot Nothing Then TextSetter(value)
            End Set
        End Property
        ''' <summary>
        ''' What the cell shows: the Text set on the style, else the label of a combo cell's stored
        ''' value, else Text.
        ''' </summary>
        Friend Function DisplayText() As String
            If mText Is Nothing AndAlso CellType = GridCellTypeName.ComboBox AndAlso TypeOf DataSource Is DataTable AndAlso ValueMember <> "" AndAlso CellValue IsNot Nothing Then
                For Each r As DataRow In CType(DataSource, DataTable).Rows
                    If r(ValueMember).ToString() = CellValue.ToString() Then Return r(DisplayMember).ToString()
                Next
                Return ""
            End If
            Return [Text]
        End Function

        Friend Sub CopyFrom(ByVal s As GridStyleInfo)
            CellType = s.CellType : [ReadOnly] = s.ReadOnly : Format = s.Format
            DataSource = s.DataSource : DisplayMember = s.DisplayMember : ValueMember = s.ValueMember
            HorizontalAlignment = s.HorizontalAlignment : VerticalAlignment = s.VerticalAlignment
            WrapText = s.WrapText : Trimming = s.Trimming : ShowButtons = s.ShowButtons : DropDownStyle = s.DropDownStyle
        End Sub
    End Class

    Public Class GridRowColSizeEventArgs
        Inherits EventArgs
        Public Property Index As Integer
        Public Property Size As Integer
        Public Property Handled As Boolean
    End Class

    Public Class GridRangeInfo
        Public ReadOnly Property Top As Integer
        Public ReadOnly Property Left As Integer
        Public ReadOnly Property Bottom As Integer
        Public ReadOnly Property Right As Integer
        Private Sub New(ByVal t As Integer, ByVal l As Integer, ByVal b As Integer, ByVal r As Integer)
            Top = t : Left = l : Bottom = b : Right = r
        End Sub
        Public Shared Function Cell(ByVal row As Integer, ByVal col As Integer) As GridRangeInfo
            Return New GridRangeInfo(row, col, row, col)
        End Function
        Public Shared Function Cells(ByVal top As Integer, ByVal left As Integer, ByVal bottom As Integer, ByVal right As Integer) As GridRangeInfo
            Return New GridRangeInfo(top, left, bottom, right)
        End Function
    End Class

    ''' <summary>
    ''' The grid's model: Model(row, col) is the style of a cell, row and col counted as the table
    ''' model counts them (header row and indent columns first).
    ''' </summary>
    Public MustInherit Class GridModel
        Public ReadOnly Property CellModels As New Dictionary(Of String, GridCellModelBase)(StringComparer.OrdinalIgnoreCase)
        Default Public MustOverride ReadOnly Property Item(ByVal rowIndex As Integer, ByVal colIndex As Integer) As GridStyleInfo
    End Class

    Public MustInherit Class GridControlBase
        Public MustOverride ReadOnly Property Model As GridModel
        Public MustOverride ReadOnly Property CurrentCell As GridCurrentCell
        Public MustOverride Function RangeInfoToRectangle(ByVal range As GridRangeInfo) As Rectangle
        Public MustOverride Function PointToScreen(ByVal p As Point) As Point
        Public MustOverride Sub RefreshRange(ByVal range As GridRangeInfo)
    End Class

    Public Class GridCurrentCell
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        ''' <summary>
        ''' Renderer is one fixed renderer with neither a grid nor a cell model, whatever the
        ''' current cell's type. The library hands back the renderer of the current cell's own cell
        ''' type. In the grouping control shown here, it only carries ControlText.
        ''' </summary>
        Public Property Renderer As New GridCellRendererBase(Nothing, Nothing)
        ''' <summary>
        ''' MoveTo only records the two indexes. It does not validate the cell being left, raises no
        ''' events and does not scroll, all of which the library's current cell does when it moves.
        ''' </summary>
        Public Sub MoveTo(ByVal rowIndex As Integer, ByVal colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub
    End Class

    Public Class GridCellModelBase
        Public ReadOnly Property Model As GridModel
        Public Property ButtonBarSize As Size
        Public Sub New(ByVal grid As GridModel)
            Model = grid
        End Sub
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        End Sub
        Public Overridable Function CreateRenderer(ByVal control As GridControlBase) As GridCellRendererBase
            Return New GridCellRendererBase(control, Me)
        End Function
        ''' <summary>
        ''' This measures the style's Text with the system default font, and queryBounds is ignored.
        ''' The library's cell model measures the cell with the font its style gives.
        ''' </summary>
        Protected Overridable Function OnQueryPrefferedClientSize(ByVal g As Graphics, ByVal rowIndex As Integer, ByVal colIndex As Integer, ByVal style As GridStyleInfo, ByVal queryBounds As GridQueryBounds) As Size
            Return Size.Ceiling(g.MeasureString(style.Text, SystemFonts.DefaultFont))
        End Function
    End Class

    Public Class GridStaticCellModel
        Inherits GridCellModelBase
        Public Sub New(ByVal grid As GridModel)
            MyBase.New(grid)
        End Sub
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    Public Class GridCellButton
        Public ReadOnly Property Renderer As GridCellRendererBase
        Public Sub New(ByVal renderer As GridCellRendererBase)
            Me.Renderer = renderer
        End Sub
    End Class

    Public Class GridCellComboBoxButton
        Inherits GridCellButton
        Public Sub New(ByVal renderer As GridCellRendererBase)
            MyBase.New(renderer)
        End Sub
    End Class

    Public Class GridCellRendererBase
        Public ReadOnly Property Grid As GridControlBase
        Public ReadOnly Property Model As GridCellModelBase
        Public ReadOnly Property Buttons As New List(Of GridCellButton)
        ''' <summary>
        ''' The text in the cell's editor while the current cell is being validated.
        ''' </summary>
        Public Property ControlText As String = ""
        Public Sub New(ByVal grid As GridControlBase, ByVal cellModel As GridCellModelBase)
            Me.Grid = grid
            Model = cellModel
        End Sub
        Public Sub AddButton(ByVal button As GridCellButton)
            Buttons.Add(button)
        End Sub
        Protected Overridable Sub OnButtonClicked(ByVal rowIndex As Integer, ByVal colIndex As Integer, ByVal button As Integer)
        End Sub
        Friend Sub ClickButton(ByVal rowIndex As Integer, ByVal colIndex As Integer, ByVal button As Integer)
            OnButtonClicked(rowIndex, colIndex, button)
        End Sub
    End Class

    Public Class GridStaticCellRenderer
        Inherits GridCellRendererBase
        Public Sub New(ByVal grid As GridControlBase, ByVal cellModel As GridCellModelBase)
            MyBase.New(grid, cellModel)
        End Sub
    End Class
End Namespace

Namespace Syncfusion.GridHelperClasses
    Public NotInheritable Class RegisterCellModel
        ''' <summary>
        ''' The stand-in grid draws the standard cell types itself, so nothing needs registering.
        ''' </summary>
        Public Shared Sub GridGroupingCellType(ByVal grid As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl)
        End Sub
    End Class
End Namespace
