' Shared helpers that give WebGUI forms, grids and input controls one common look by overwriting
' appearance and behaviour properties on the control passed in. Each call is independent and keeps
' no state, so it should run after the control is created; anything set on the control afterwards
' replaces these values.
Imports System.Drawing
Imports Gizmox.WebGUI.Forms

Public Enum ButtonHorizontalPosition
    Left
    Right
End Enum

Public Class StylesDefault
    Public Shared Sub SetPopupStyle(c As Form)
        c.BackColor = Color.White
        c.BorderStyle = BorderStyle.None
        c.FormBorderStyle = FormBorderStyle.FixedToolWindow
        c.StartPosition = FormStartPosition.CenterScreen
    End Sub

    Public Shared Sub SetDataGridViewStyle(c As DataGridView)
        ' The pt-PT culture becomes the cells' format provider, so formatted numbers and dates in
        ' rows follow Portuguese conventions, such as a comma decimal separator.
        Dim lCStylePtPT As New Globalization.CultureInfo("pt-PT")
        Dim DefaultCellStyle As New DataGridViewCellStyle
        With DefaultCellStyle
            .Font = New Font("Tahoma", 8.25, FontStyle.Regular, GraphicsUnit.Point, 0)
            .FormatProvider = lCStylePtPT
            .SelectionForeColor = Color.DimGray
            .NullValue = ""
        End With

        Dim HeaderCellStyle As New DataGridViewCellStyle
        With HeaderCellStyle
            .Alignment = DataGridViewContentAlignment.MiddleCenter
            .BackColor = System.Drawing.SystemColors.Control
            .Font = New Font("Trebuchet MS", 8.25, FontStyle.Bold, GraphicsUnit.Point, 0)
            .ForeColor = System.Drawing.Color.Black
            .SelectionBackColor = System.Drawing.SystemColors.Highlight
            .SelectionForeColor = System.Drawing.SystemColors.HighlightText
            .WrapMode = DataGridViewTriState.[True]
        End With

        ' These are set after the With block but on the same style object, and they still take
        ' effect because that object is only attached to the grid further down.
        DefaultCellStyle.SelectionBackColor = ColorTranslator.FromHtml("#d5d5d5")
        DefaultCellStyle.ForeColor = ColorTranslator.FromHtml("#28517A")

        c.BorderColor = Color.Silver
        c.BorderStyle = BorderStyle.FixedSingle
        c.ColumnHeadersDefaultCellStyle = HeaderCellStyle
        ' A fresh, empty style leaves alternating rows with nothing of their own, so they fall
        ' back to the rows' default style and show no banding.
        c.AlternatingRowsDefaultCellStyle = New DataGridViewCellStyle
        c.GridColor = Color.Silver
        c.BorderWidth = 1
        c.CellBorderStyle = DataGridViewCellBorderStyle.FixedSingle
        c.AllowUserToAddRows = False
        c.AllowUserToDeleteRows = False
        c.AllowUserToResizeColumns = False
        c.AllowUserToResizeRows = False
        c.BackgroundColor = Color.White

        ' EnableResizing lets the fixed 26-pixel header height below apply instead of an
        ' automatically sized one.
        c.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        c.ColumnHeadersHeight = 26

        c.RowHeadersVisible = False
        ' Row headers are hidden, so this width only matters if they are shown again later.
        c.RowHeadersWidth = 50
        c.RowsDefaultCellStyle = DefaultCellStyle
        c.ScrollBars = ScrollBars.Vertical
    End Sub

    Public Shared Sub SetButtonStyle(c As Button)
        c.BackColor = Color.White
        c.Font = New Font("Arial", 8.25, FontStyle.Bold, GraphicsUnit.Point, 0)
        c.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' None of the methods reassigns its parameter, so ByRef here behaves the same as ByVal: only
    ''' properties of the caller's control change.
    ''' </summary>
    Public Shared Sub SetRadioButtonStyle(ByRef c As RadioButton)
        c.Font = New Font("Trebuchet MS", 8.25, FontStyle.Regular, GraphicsUnit.Point, 0)
        c.ForeColor = System.Drawing.Color.DarkGray
        c.CheckAlign = ContentAlignment.MiddleLeft
    End Sub

    Public Shared Sub SetTextBoxStyle(ByRef c As TextBox)
        c.Font = New Font("Tahoma", 8.25, FontStyle.Regular, GraphicsUnit.Point, 0)
        c.BorderColor = System.Drawing.Color.DarkGray
        c.ForeColor = ColorTranslator.FromHtml("#28517A")
        c.BorderStyle = BorderStyle.FixedSingle
        c.TextAlign = HorizontalAlignment.Left
    End Sub

    Public Shared Sub SetLabelStyle(c As Label)
        c.TextAlign = ContentAlignment.MiddleRight
        c.Font = New Font("Trebuchet MS", 8.25, FontStyle.Regular, GraphicsUnit.Point, 0)
        c.ForeColor = ColorTranslator.FromHtml("#878787")
        c.BorderStyle = BorderStyle.None
    End Sub


    ''' <summary>
    ''' Combo boxes get the same font and border as text boxes, but with black text instead of the
    ''' blue text boxes use.
    ''' </summary>
    Public Shared Sub SetComboBoxStyle(ByRef c As ComboBox)
        c.Font = New Font("Tahoma", 8.25, FontStyle.Regular, GraphicsUnit.Point, 0)
        c.BorderColor = System.Drawing.Color.DarkGray
        c.ForeColor = System.Drawing.Color.Black
        c.BorderStyle = BorderStyle.FixedSingle
        c.BorderWidth = 1
    End Sub

End Class
