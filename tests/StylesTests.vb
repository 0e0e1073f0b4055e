Imports System.Windows.Forms
Imports RGPD_UI
Imports Xunit

''' <summary>
''' Runs each StylesDefault setter on the stub controls and checks the values set for the grid, the
''' popup and the text box.
''' </summary>
Public Class StylesTests

    <Fact>
    Public Sub DefaultStyles_ApplyToEachControl()
        Dim grid As New Gizmox.WebGUI.Forms.DataGridView()
        grid.Columns.Add(New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn())
        StylesDefault.SetDataGridViewStyle(grid)
        grid.Rows.Add(1234.5)
        ' The style's FormatProvider writes a comma as the decimal separator, applied through the
        ' stub grid's OnCellFormatting.
        Assert.Equal("1234,5", grid.Rows(0).Cells(0).FormattedValue)
        ' Windows Forms names value 1 Single, the same value as FixedSingle in the stub enum.
        Assert.Equal(DataGridViewCellBorderStyle.Single, grid.CellBorderStyle)

        Dim popup As New Gizmox.WebGUI.Forms.Form()
        StylesDefault.SetPopupStyle(popup)
        Assert.Equal(FormBorderStyle.FixedToolWindow, popup.FormBorderStyle)

        Dim text As New Gizmox.WebGUI.Forms.TextBox()
        StylesDefault.SetTextBoxStyle(text)
        Assert.Equal(BorderStyle.FixedSingle, text.BorderStyle)
        ' The remaining setters are only checked to run without throwing.
        StylesDefault.SetButtonStyle(New Gizmox.WebGUI.Forms.Button())
        StylesDefault.SetRadioButtonStyle(New Gizmox.WebGUI.Forms.RadioButton())
        StylesDefault.SetComboBoxStyle(New Gizmox.WebGUI.Forms.ComboBox())
        StylesDefault.SetLabelStyle(New Gizmox.WebGUI.Forms.Label())
    End Sub

End Class
