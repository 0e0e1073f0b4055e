Imports System.Runtime.CompilerServices
Imports Gizmox.WebGUI.Forms

Namespace Utils

    Public Module DataGridViewExtensions
        ''' <summary>
        ''' True for a click outside the cells, on a header (row or column index below 0).
        ''' </summary>
        <Extension()>
        Public Function SkipCellClick(ByVal dg As DataGridView, ByVal e As DataGridViewCellEventArgs) As Boolean
            Return e.RowIndex < 0 OrElse e.ColumnIndex < 0
        End Function
    End Module

End Namespace
