' Stand-in for the Visual WebGUI framework, which no registry serves: each control is its Windows
' Forms counterpart, so the screens open in a real window; members that Windows Forms lacks are
' plain stored values, and enum members keep Windows Forms' own values.
Namespace Forms

    Public Enum DockStyle
        Top = 1
        Fill = 5
    End Enum

    <Flags>
    Public Enum AnchorStyles
        Top = 1
        Right = 8
    End Enum

    Public Enum FlatStyle
        Flat = 0
    End Enum

    Public Enum ImageLayout
        Center = 2
    End Enum

    Public Enum BorderStyle
        None = 0
        FixedSingle = 1
    End Enum

    Public Enum FormBorderStyle
        FixedToolWindow = 5
    End Enum

    Public Enum FormStartPosition
        CenterScreen = 1
    End Enum

    Public Enum HorizontalAlignment
        Left = 0
    End Enum

    Public Enum ScrollBars
        Vertical = 2
    End Enum

    Public Enum ComboBoxStyle
        DropDownList = 2
    End Enum

    Public Enum LinkBehavior
        HoverUnderline = 2
    End Enum

    Public Enum DataGridViewSelectionMode
        FullRowSelect = 1
    End Enum

    Public Enum DataGridViewCellBorderStyle
        FixedSingle = 1
    End Enum

    Public Enum DataGridViewColumnHeadersHeightSizeMode
        EnableResizing = 0
        DisableResizing = 1
    End Enum

    Public Enum DataGridViewAutoSizeColumnMode
        AllCells = 6
        Fill = 16
    End Enum

    Public Enum DataGridViewContentAlignment
        MiddleCenter = 32
    End Enum

    Public Enum DataGridViewTriState
        [True] = 1
    End Enum

    Public Class UserControl
        Inherits WF.UserControl
    End Class

    Public Class Form
        Inherits WF.Form
        Public Property BorderStyle As BorderStyle
    End Class

    Public Class Panel
        Inherits WF.Panel
        ''' <summary>
        ''' BorderColor and BorderWidth are only stored here, and the panel draws no border from
        ''' them, whereas Visual WebGUI's panel renders its border with them.
        ''' </summary>
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
    End Class

    Public Class BorderColor
        Private ReadOnly _color As Drawing.Color
        Public Sub New(color As Drawing.Color)
            _color = color
        End Sub
    End Class

    Public Class BorderWidth
        Private ReadOnly _widths As Integer()
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            _widths = {left, top, right, bottom}
        End Sub
    End Class

    Public Class Button
        Inherits WF.Button
    End Class

    Public Class Label
        Inherits WF.Label
    End Class

    Public Class GroupBox
        Inherits WF.GroupBox
    End Class

    Public Class RadioButton
        Inherits WF.RadioButton
    End Class

    Public Class TextBox
        Inherits WF.TextBox
        Public Property AllowDrag As Boolean
        Public Property BorderColor As Drawing.Color
        Public Event EnterKeyDown(sender As Object, e As KeyEventArgs)

        Protected Overrides Sub OnKeyDown(e As WF.KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = WF.Keys.Enter Then RaiseEvent EnterKeyDown(Me, New KeyEventArgs(e.KeyData))
        End Sub
    End Class

    Public Class KeyEventArgs
        Inherits WF.KeyEventArgs
        Public Sub New(keyData As WF.Keys)
            MyBase.New(keyData)
        End Sub
    End Class

    Public Class ComboBox
        Inherits WF.ComboBox
        Public Property AllowDrag As Boolean
        Public Property BorderColor As Drawing.Color
        Public Property BorderStyle As BorderStyle
        Public Property BorderWidth As Integer
    End Class

    Public Class DataGridView
        Inherits WF.DataGridView
        Public Property AllowDrag As Boolean
        Public Property BorderColor As Drawing.Color
        Public Property BorderWidth As Integer
        ''' <summary>
        ''' ItemsPerPage is only stored here, and nothing splits the rows into pages, so the grid
        ''' shows every row at once, whereas Visual WebGUI's grid pages its rows by this count.
        ''' </summary>
        Public Property ItemsPerPage As Integer
        Public Shadows Event CellClick(sender As Object, e As DataGridViewCellEventArgs)

        Protected Overrides Sub OnCellClick(e As WF.DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            RaiseEvent CellClick(Me, New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
        End Sub

        ' A cell of an image column that holds no value shows the column's image, and values are
        ' formatted with the cell style's FormatProvider, which Mono's grid leaves out.
        Protected Overrides Sub OnCellFormatting(e As WF.DataGridViewCellFormattingEventArgs)
            Dim column = TryCast(Columns(e.ColumnIndex), DataGridViewImageColumn)
            If column IsNot Nothing AndAlso e.Value Is Nothing Then
                e.Value = column.Image
            ElseIf TypeOf e.Value Is IFormattable AndAlso e.CellStyle.FormatProvider IsNot Nothing Then
                e.Value = DirectCast(e.Value, IFormattable).ToString(e.CellStyle.Format, e.CellStyle.FormatProvider)
                e.FormattingApplied = True
            End If
            MyBase.OnCellFormatting(e)
        End Sub
    End Class

    Public Class DataGridViewCellEventArgs
        Inherits WF.DataGridViewCellEventArgs
        Public Sub New(columnIndex As Integer, rowIndex As Integer)
            MyBase.New(columnIndex, rowIndex)
        End Sub
    End Class

    Public Class DataGridViewCellStyle
        Inherits WF.DataGridViewCellStyle
    End Class

    Public Class DataGridViewColumn
        Inherits WF.DataGridViewColumn
        Public Sub New(cellTemplate As WF.DataGridViewCell)
            MyBase.New(cellTemplate)
        End Sub
    End Class

    Public Class DataGridViewTextBoxColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New WF.DataGridViewTextBoxCell())
        End Sub
    End Class

    Public Class DataGridViewLinkColumn
        Inherits DataGridViewColumn
        Public Property ActiveLinkColor As Drawing.Color
        Public Property LinkColor As Drawing.Color
        Public Property VisitedLinkColor As Drawing.Color
        Public Property LinkBehavior As LinkBehavior
        Public Property ClientMode As Boolean
        Public Property Url As String

        Public Sub New()
            MyBase.New(New WF.DataGridViewLinkCell())
        End Sub

        Public Property TrackVisitedState As Boolean
            Get
                Return DirectCast(CellTemplate, WF.DataGridViewLinkCell).TrackVisitedState
            End Get
            Set(value As Boolean)
                DirectCast(CellTemplate, WF.DataGridViewLinkCell).TrackVisitedState = value
            End Set
        End Property
    End Class

    Public Class DataGridViewImageColumn
        Inherits DataGridViewColumn
        Public Property Image As Drawing.Image

        Public Sub New()
            MyBase.New(New WF.DataGridViewImageCell())
        End Sub
    End Class

    Public NotInheritable Class MessageBox
        Public Shared Function Show(text As String) As WF.DialogResult
            Return WF.MessageBox.Show(text)
        End Function
    End Class

End Namespace

Namespace Common.Resources

    ''' <summary>
    ''' Names an embedded resource of an assembly; it converts to the image that the resource holds.
    ''' </summary>
    Public Class AssemblyResourceHandle
        Private ReadOnly _assembly As Reflection.Assembly
        Private ReadOnly _name As String

        Public Sub New(assembly As Reflection.Assembly, name As String)
            _assembly = assembly
            _name = name
        End Sub

        Public Shared Widening Operator CType(handle As AssemblyResourceHandle) As Drawing.Image
            Return Drawing.Image.FromStream(handle._assembly.GetManifestResourceStream(handle._name))
        End Operator
    End Class

End Namespace
