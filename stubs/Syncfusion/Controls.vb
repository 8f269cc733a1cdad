' Stand-in for the Syncfusion Essential Studio controls (paid, not served). Each control is the
' plain Windows Forms control it stands for; properties that only style a control are kept and
' do nothing.

Namespace Syncfusion.Drawing
    Public Class BrushInfo
        Public ReadOnly Property BackColor As Color
        Public Sub New(ByVal color As Color)
            BackColor = color
        End Sub
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms
    Public Enum ButtonAppearance
        [Default]
        Metro
        ActionOffice2007
    End Enum
    Public Enum ButtonAdvBorderStyle
        [Default]
        Office2010
    End Enum
    Public Enum VisualStyle
        [Default]
        Office2010
        Office2016Black
        Metro
    End Enum
    Public Enum GridVisualStyles
        [Default]
        Metro
        Office2010Black
        Office2016Colorful
    End Enum
    Public Enum ColorStyles
        [Default]
        Metro
        Office2016Colorful
    End Enum
    Public Enum OfficeScrollBars
        [Default]
        Metro
    End Enum
    Public Enum Appearance
        [Default]
        Metro
    End Enum

    Public Class MetroColorTable
        Public Property ArrowChecked As Color
        Public Property ArrowCheckedBorderColor As Color
        Public Property ArrowInActive As Color
        Public Property ArrowNormal As Color
        Public Property ArrowNormalBackGround As Color
        Public Property ArrowNormalBorderColor As Color
        Public Property ArrowPushed As Color
        Public Property ArrowPushedBackGround As Color
        Public Property ArrowPushedBorderColor As Color
        Public Property ScrollerBackground As Color
        Public Property ThumbChecked As Color
        Public Property ThumbCheckedBorderColor As Color
        Public Property ThumbInActive As Color
        Public Property ThumbNormal As Color
        Public Property ThumbNormalBorderColor As Color
        Public Property ThumbPushed As Color
        Public Property ThumbPushedBorder As Color
        Public Property ThumbPushedBorderColor As Color
    End Class

    Public Class ButtonAdv
        Inherits Button
        Public Property Appearance As ButtonAppearance
        Public Property BeforeTouchSize As Size
        Public Property BorderStyleAdv As ButtonAdvBorderStyle
        Public Property ButtonType As Tools.ButtonTypes
        Public Property IsBackStageButton As Boolean
        Public Property KeepFocusRectangle As Boolean
        Public Property UseVisualStyle As Boolean
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Tools
    Public Enum ButtonTypes
        Normal
        DeleteMetro
    End Enum

    Public Class TextBoxExt
        Inherits TextBox
        Implements ISupportInitialize
        Public Enum theme
            [Default]
            Metro
            Normal
        End Enum
        Public Property BeforeTouchSize As Size
        Public Property Border3DStyle As Border3DStyle
        Public Property BorderColor As Color
        Public Property Metrocolor As Color
        Public Property Style As theme
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GradientPanel
        Inherits Panel
        Implements ISupportInitialize
        Public Property Border3DStyle As Border3DStyle
        Public Property BorderColor As Color
        Public Property BorderSides As Border3DSide
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AutoLabel
        Inherits Label
    End Class

    Public Class CheckBoxAdv
        Inherits CheckBox
        Implements ISupportInitialize
        Public Property BeforeTouchSize As Size
        Public Property MetroColor As Color
        Public Property ThemesEnabled As Boolean
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ComboBoxAdv
        Inherits ComboBox
        Implements ISupportInitialize
        Public Property AllowNewText As Boolean = True
        Public Property BeforeTouchSize As Size
        Public Property MatchFirstCharacterOnly As Boolean
        Public Property Style As VisualStyle
        ''' <summary>
        ''' Kept apart from ComboBox.Sorted, which refuses a DataSource.
        ''' </summary>
        Public Shadows Property Sorted As Boolean
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class DateTimePickerAdv
        Inherits DateTimePicker
        Implements ISupportInitialize
        Public Property Border3DStyle As Border3DStyle
        Public Property BorderColor As Color
        Public Property BorderStyle As BorderStyle
        Public Property CalendarSize As Size
        Public Property DropDownImage As Image
        Public Property DropDownNormalColor As Color
        Public Property DropDownPressedColor As Color
        Public Property DropDownSelectedColor As Color
        Public Property EnableNullDate As Boolean
        Public Property EnableNullKeys As Boolean
        Public Property MetroColor As Color
        Public Property MinValue As Date
        Public Property Style As VisualStyle
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class SplitContainerAdv
        Inherits SplitContainer
        Public Property BackgroundColor As Syncfusion.Drawing.BrushInfo
        Public Shadows Property BeforeTouchSize As Integer
        Public Property GripDark As Syncfusion.Drawing.BrushInfo
        Public Property HotBackgroundColor As Syncfusion.Drawing.BrushInfo
        Public Property HotGripDark As Syncfusion.Drawing.BrushInfo
        ''' <summary>
        ''' Vertical stacks the two panels one above the other, the reverse of SplitContainer.
        ''' </summary>
        Public Shadows Property Orientation As Orientation
            Get
                Return If(MyBase.Orientation = Orientation.Horizontal, Orientation.Vertical, Orientation.Horizontal)
            End Get
            Set(value As Orientation)
                MyBase.Orientation = If(value = Orientation.Vertical, Orientation.Horizontal, Orientation.Vertical)
            End Set
        End Property
    End Class

    Public Class EditableList
        Inherits UserControl
        Public ReadOnly Property ListBox As New ListBox
        Public ReadOnly Property Button As New Button
        Public ReadOnly Property TextBox As New TextBoxExt
        Public Property BeforeTouchSize As Size
        Public Property ScrollMetroColorTable As MetroColorTable
        Public Property Style As Appearance
        Public Sub New()
            Controls.Add(ListBox)
            Controls.Add(Button)
            Controls.Add(TextBox)
            ListBox.Dock = DockStyle.Fill
            AddHandler ListBox.DrawItem, AddressOf DrawListItem
        End Sub
        ''' <summary>
        ''' An owner-drawn list is painted here, as the control does: each item's text, the selected one highlighted.
        ''' </summary>
        Private Sub DrawListItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            If e.Index < 0 Then Return
            e.DrawBackground()
            TextRenderer.DrawText(e.Graphics, ListBox.GetItemText(ListBox.Items(e.Index)), e.Font, e.Bounds, e.ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
            e.DrawFocusRectangle()
        End Sub
    End Class

    ''' <summary>
    ''' BorderLayout only adds itself to the container. It arranges no controls, and HGap and VGap
    ''' are kept but never read, whereas the library's layout manager places its container's
    ''' controls along the edges and in the centre, with those gaps between them.
    ''' </summary>
    Public Class BorderLayout
        Inherits Component
        Implements ISupportInitialize
        Public Property HGap As Integer
        Public Property VGap As Integer
        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' StatusBarAdv is a plain Panel here, so its panels sit wherever their own Location or Dock
    ''' puts them, and Spacing and CustomLayoutBounds are kept but unused. The library's status bar
    ''' lays its panels out in a row itself.
    ''' </summary>
    Public Class StatusBarAdv
        Inherits Panel
        Implements ISupportInitialize
        Public Property BeforeTouchSize As Size
        Public Property Border3DStyle As Border3DStyle
        Public Property CustomLayoutBounds As Rectangle
        Public Property Spacing As Size
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' A label in the status bar: shows its Text and Icon and raises the usual mouse events.
    ''' </summary>
    Public Class StatusBarAdvPanel
        Inherits Label
        Implements ISupportInitialize
        Private mToolTip As New ToolTip
        Private mIcon As Icon
        Public Property BeforeTouchSize As Size
        ''' <summary>
        ''' SizeToContent is only kept here, whereas the library's panel sizes itself to its text
        ''' when it is set.
        ''' </summary>
        Public Property SizeToContent As Boolean
        Public Property Icon As Icon
            Get
                Return mIcon
            End Get
            Set(value As Icon)
                mIcon = value
                Image = If(value Is Nothing, Nothing, value.ToBitmap())
            End Set
        End Property
        Public Property ToolTip As String
            Get
                Return mToolTip.GetToolTip(Me)
            End Get
            Set(value As String)
                mToolTip.SetToolTip(Me, value)
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
