Imports System.Windows.Forms

''' <summary>
''' Does the host application's part: a window with the RGPD logs screen docked in it, reading the
''' database whose connection string is the first argument.
''' </summary>
Module Program

    <STAThread()>
    Sub Main(ByVal args As String())
        Dim window As New Form With {.Text = "RGPD", .Width = 900, .Height = 650}
        Dim viewer As New RGPD_UI.LogsMainViewer With {.Dock = DockStyle.Fill}
        window.Controls.Add(viewer)
        viewer.Populate(args(0))
        Application.Run(window)
    End Sub

End Module
