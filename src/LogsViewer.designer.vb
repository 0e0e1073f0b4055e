<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogsViewer
    Inherits Gizmox.WebGUI.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dg = New Gizmox.WebGUI.Forms.DataGridView()
        Me.colNome = New Gizmox.WebGUI.Forms.DataGridViewLinkColumn()
        Me.colData = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.colIP = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.colModulo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.colVista = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.colDetalhes = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.pnlTop = New Gizmox.WebGUI.Forms.Panel()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'dg
        '
        Me.dg.AllowDrag = False
        Me.dg.AllowUserToAddRows = False
        Me.dg.ColumnHeadersHeight = 25
        Me.dg.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dg.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.colNome, Me.colData, Me.colIP, Me.colModulo, Me.colVista, Me.colDetalhes})
        Me.dg.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.dg.ItemsPerPage = 200
        Me.dg.Location = New System.Drawing.Point(0, 36)
        Me.dg.Name = "dg"
        Me.dg.RowHeadersVisible = False
        Me.dg.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dg.Size = New System.Drawing.Size(887, 573)
        Me.dg.TabIndex = 0
        '
        'colNome
        '
        Me.colNome.ActiveLinkColor = System.Drawing.Color.Empty
        Me.colNome.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colNome.ClientMode = False
        Me.colNome.HeaderText = "Utilizador|Titular"
        Me.colNome.LinkBehavior = Gizmox.WebGUI.Forms.LinkBehavior.HoverUnderline
        Me.colNome.LinkColor = System.Drawing.Color.Empty
        Me.colNome.Name = "colNome"
        Me.colNome.TrackVisitedState = False
        Me.colNome.Url = ""
        Me.colNome.VisitedLinkColor = System.Drawing.Color.Empty
        '
        'colData
        '
        Me.colData.HeaderText = "Data|hora"
        Me.colData.Name = "colData"
        Me.colData.Width = 120
        '
        'colIP
        '
        Me.colIP.HeaderText = "IP"
        Me.colIP.Name = "colIP"
        Me.colIP.Width = 90
        '
        'colModulo
        '
        Me.colModulo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colModulo.HeaderText = "Programa"
        Me.colModulo.Name = "colModulo"
        Me.colModulo.Width = 5
        '
        'colVista
        '
        Me.colVista.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colVista.HeaderText = "Categoria de dados pessoais"
        Me.colVista.Name = "colVista"
        Me.colVista.Width = 5
        '
        'colDetalhes
        '
        Me.colDetalhes.HeaderText = " "
        Me.colDetalhes.Name = "colDetalhes"
        Me.colDetalhes.ToolTipText = "Clique para ver os detalhes do registo"
        Me.colDetalhes.Width = 40
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(887, 30)
        Me.pnlTop.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Registo de acessos a dados do titular Maria Exemplo Costa - Bi: 00000000"
        '
        'LogsViewer
        '
        Me.Controls.Add(Me.dg)
        Me.Controls.Add(Me.pnlTop)
        Me.Size = New System.Drawing.Size(887, 609)
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dg As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents colData As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIP As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colModulo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVista As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlTop As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents colNome As Gizmox.WebGUI.Forms.DataGridViewLinkColumn
    Friend WithEvents colDetalhes As Gizmox.WebGUI.Forms.DataGridViewImageColumn
End Class
