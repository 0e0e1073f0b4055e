<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogsMainViewer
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
        Me.cmbTipoPesquisa = New Gizmox.WebGUI.Forms.ComboBox()
        Me.txtPesquisa = New Gizmox.WebGUI.Forms.TextBox()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.GroupBox1 = New Gizmox.WebGUI.Forms.GroupBox()
        Me.btnConsultasA = New Gizmox.WebGUI.Forms.Button()
        Me.btnConsultasPor = New Gizmox.WebGUI.Forms.Button()
        Me.pnlBack = New Gizmox.WebGUI.Forms.Panel()
        Me.btnPesquisa = New Gizmox.WebGUI.Forms.Button()
        Me.btnBack = New Gizmox.WebGUI.Forms.Button()
        Me.pnlContent = New Gizmox.WebGUI.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        Me.pnlBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbTipoPesquisa
        '
        Me.cmbTipoPesquisa.AllowDrag = False
        Me.cmbTipoPesquisa.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoPesquisa.FormattingEnabled = True
        Me.cmbTipoPesquisa.Location = New System.Drawing.Point(107, 20)
        Me.cmbTipoPesquisa.Name = "cmbTipoPesquisa"
        Me.cmbTipoPesquisa.Size = New System.Drawing.Size(161, 21)
        Me.cmbTipoPesquisa.TabIndex = 0
        '
        'txtPesquisa
        '
        Me.txtPesquisa.AllowDrag = False
        Me.txtPesquisa.Location = New System.Drawing.Point(349, 20)
        Me.txtPesquisa.Name = "txtPesquisa"
        Me.txtPesquisa.Size = New System.Drawing.Size(265, 20)
        Me.txtPesquisa.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Tipo de pesquisa"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(283, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "A pesquisar"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnConsultasA)
        Me.GroupBox1.Controls.Add(Me.btnConsultasPor)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbTipoPesquisa)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtPesquisa)
        Me.GroupBox1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.GroupBox1.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(887, 56)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pesquisar"
        Me.GroupBox1.Visible = False
        '
        'btnConsultasA
        '
        Me.btnConsultasA.Location = New System.Drawing.Point(768, 14)
        Me.btnConsultasA.Name = "btnConsultasA"
        Me.btnConsultasA.Size = New System.Drawing.Size(116, 31)
        Me.btnConsultasA.TabIndex = 0
        Me.btnConsultasA.Text = "Ver consultas a"
        '
        'btnConsultasPor
        '
        Me.btnConsultasPor.Location = New System.Drawing.Point(631, 14)
        Me.btnConsultasPor.Name = "btnConsultasPor"
        Me.btnConsultasPor.Size = New System.Drawing.Size(126, 31)
        Me.btnConsultasPor.TabIndex = 0
        Me.btnConsultasPor.Text = "Ver consultas por"
        '
        'pnlBack
        '
        Me.pnlBack.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.pnlBack.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(0, 1, 0, 0)
        Me.pnlBack.Controls.Add(Me.btnPesquisa)
        Me.pnlBack.Controls.Add(Me.btnBack)
        Me.pnlBack.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlBack.Location = New System.Drawing.Point(0, 50)
        Me.pnlBack.Name = "pnlBack"
        Me.pnlBack.Size = New System.Drawing.Size(887, 34)
        Me.pnlBack.TabIndex = 2
        '
        'btnPesquisa
        '
        Me.btnPesquisa.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnPesquisa.Location = New System.Drawing.Point(745, 2)
        Me.btnPesquisa.Name = "btnPesquisa"
        Me.btnPesquisa.Size = New System.Drawing.Size(139, 27)
        Me.btnPesquisa.TabIndex = 0
        Me.btnPesquisa.Text = "Nova pesquisa"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(6, 6)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(78, 23)
        Me.btnBack.TabIndex = 0
        Me.btnBack.Text = " << Voltar"
        Me.btnBack.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlContent
        '
        Me.pnlContent.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlContent.Location = New System.Drawing.Point(0, 84)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(887, 525)
        Me.pnlContent.TabIndex = 3
        '
        'LogsMainViewer
        '
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.pnlBack)
        Me.Controls.Add(Me.GroupBox1)
        Me.Size = New System.Drawing.Size(887, 609)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlBack.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents txtPesquisa As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents cmbTipoPesquisa As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents GroupBox1 As Gizmox.WebGUI.Forms.GroupBox
    Friend WithEvents pnlBack As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents btnConsultasPor As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnConsultasA As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnBack As Gizmox.WebGUI.Forms.Button
    Friend WithEvents pnlContent As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents btnPesquisa As Gizmox.WebGUI.Forms.Button

End Class
