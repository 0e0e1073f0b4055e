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
        Me.lblDetalhes = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'lblDetalhes
        '
        Me.lblDetalhes.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.lblDetalhes.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDetalhes.Name = "lblDetalhes"
        Me.lblDetalhes.TabIndex = 0
        '
        'LogDetalhes
        '
        Me.Controls.Add(Me.lblDetalhes)
        Me.Size = New System.Drawing.Size(600, 330)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDetalhes As Gizmox.WebGUI.Forms.Label

End Class
