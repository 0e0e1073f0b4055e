<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogDetalhes
    Inherits Gizmox.WebGUI.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the WebGUI Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the WebGUI Form Designer
    'It can be modified using the WebGUI Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtDetalhes = New Gizmox.WebGUI.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtDetalhes
        '
        Me.txtDetalhes.BackColor = System.Drawing.Color.White
        Me.txtDetalhes.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.txtDetalhes.Multiline = True
        Me.txtDetalhes.Name = "txtDetalhes"
        Me.txtDetalhes.ReadOnly = True
        Me.txtDetalhes.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.txtDetalhes.TabIndex = 0
        '
        'LogDetalhes
        '
        Me.Controls.Add(Me.txtDetalhes)
        Me.Size = New System.Drawing.Size(600, 330)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDetalhes As Gizmox.WebGUI.Forms.TextBox

End Class
