' Shows a list of access logs, either for one data subject or for one user, and lets a click on a
' row switch to the opposite kind of query. Populate stores the query kind, then Fill builds one
' row per log. Populate also sets the header label and the name column heading. The cell click
' handler later reads the stored kind and callback. MyResources builds image handles from this
' assembly, and RGPD_Button is a flat button that shows only a centred background image.
Imports Gizmox.WebGUI.Forms
Imports MembershipRolesProfiles.RGPD
Imports MembershipRolesProfiles.Utils
Imports MembershipRolesProfiles

''' <summary>
''' 15/01/2019
''' </summary>
Public Class LogsViewer
    Inherits UserControl

    Private _tipoConsulta As RGPD_TipoConsulta
    Private _logs As New List(Of RGPD_Log)
    Private _onSearchEntidade As Action(Of RGPD_LOG_Entidade, RGPD_TipoConsulta)

    Private Sub LogsViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        StylesDefault.SetDataGridViewStyle(dg)
        dg.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    ''' <summary>
    ''' _tipoConsulta must be set before Fill is called, because Fill reads it to choose the name
    ''' and tooltip for each row. When logs is Nothing or empty, the rows are cleared and the method
    ''' returns early, so the label and callback keep their earlier values.
    ''' </summary>
    Public Sub Populate(ByVal tipoConsulta As RGPD_TipoConsulta, ByVal logs As List(Of RGPD_Log), _
                        onSearchEntidade As Action(Of RGPD_LOG_Entidade, RGPD_TipoConsulta))
        _tipoConsulta = tipoConsulta
        colDetalhes.Image = MyResources.GetImage(MyResources.VisualizarFileName)
        Fill(logs)

        If logs Is Nothing OrElse Not logs.Any Then Return

        _onSearchEntidade = onSearchEntidade

        Dim e As RGPD_LOG_Entidade, txt As String = ""
        ' The label names one party, taken from the first log only. For ByEntidade this is the
        ' log's first data subject, otherwise its user. The name column then shows the other
        ' party, so its heading flips.
        If tipoConsulta = RGPD.RGPD_TipoConsulta.ByEntidade Then
            e = logs.First.GetFirstEntidadeTitular
            txt = "Registo de acessos a dados do titular "
            colNome.HeaderText = "Utilizador"
        Else
            e = logs.First.EntidadeUtilizador
            txt = "Registo de acessos a dados pelo utilizador "
            colNome.HeaderText = "Titular dos dados"
        End If
        Label1.Text = txt & If(e Is Nothing, "", e.ToSimpleString)

    End Sub

    Private Sub Fill(ByVal logs As List(Of RGPD_Log))
        _logs = logs

        dg.Rows.Clear()
        dg.ClearSelection()

        Dim tt As String = If(_tipoConsulta = RGPD.RGPD_TipoConsulta.ByEntidade, "Clique para consultar acessos a dados pelo utilizador", _
                              "Clique para consultar acessos a dados do Titular dos dados")
        If logs Is Nothing Then Return
        For Each log As RGPD_Log In logs
            ' The null-conditional gives Nothing when the log has no such party, which leaves the
            ' name cell empty.
            Dim entidade As String = If(_tipoConsulta = RGPD.RGPD_TipoConsulta.ByEntidade, log.EntidadeUtilizador?.Nome, log.GetFirstEntidadeTitular?.Nome)
            Dim index As Integer = dg.Rows.Add(entidade, log.Data.ToString("dd-MM-yyyy HH:mm:ss"), log.IP, log.Modulo, log.Vista)
            ' The row's Tag keeps the log itself, so the click handler can get it back straight
            ' from the clicked row.
            dg.Rows(index).Tag = log
            dg.Rows(index).Cells(colNome.Index).ToolTipText = tt
        Next

    End Sub

    Private Sub dg_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellClick
        If dg.SkipCellClick(e) Then Return

        Dim log As RGPD_Log = CType(dg.Rows(e.RowIndex).Tag, RGPD_Log)
        If log Is Nothing Then Return

        ' Clicking a name switches the query to the other side. ByEntidade searches by the row's
        ' user, and ByUtilizador searches by the row's first data subject. Only the data subject
        ' branch checks for Nothing before calling the callback.
        If colNome.Index = e.ColumnIndex Then
            If _onSearchEntidade Is Nothing Then Return
            If _tipoConsulta = RGPD_TipoConsulta.ByEntidade Then
                Dim entidade = log.EntidadeUtilizador
                _onSearchEntidade.Invoke(entidade, RGPD_TipoConsulta.ByUtilizador)

            ElseIf _tipoConsulta = RGPD_TipoConsulta.ByUtilizador Then
                Dim entidade As RGPD_LOG_Entidade = log.GetFirstEntidadeTitular
                If entidade IsNot Nothing Then _onSearchEntidade.Invoke(entidade, RGPD_TipoConsulta.ByEntidade)
            End If

        ElseIf colDetalhes.Index = e.ColumnIndex Then
            ShowDetalhe(log)
        End If

    End Sub

    ''' <summary>
    ''' A new dialog is built on each click. ShowDialog makes it modal, and the detail control fills
    ''' its fixed 600 by 330 area.
    ''' </summary>
    Private Sub ShowDetalhe(ByVal log As RGPD_Log)

        Dim ctrlDetalhe As New LogDetalhes
        ctrlDetalhe.Populate(log)
        ctrlDetalhe.Dock = DockStyle.Fill

        Dim dlg As New Form
        dlg.Text = "Visualizar detalhe"
        dlg.Width = 600
        dlg.Height = 330
        dlg.BackColor = Drawing.Color.White
        dlg.BorderStyle = BorderStyle.None
        dlg.FormBorderStyle = FormBorderStyle.FixedToolWindow
        dlg.StartPosition = FormStartPosition.CenterScreen
        dlg.Controls.Add(ctrlDetalhe)
        dlg.ShowDialog

    End Sub
End Class

Friend Class MyResources

    Friend Const DadosSensiveisLargeFileName As String = "dados_sensiveis_large_gray.png"
    Friend Const DadosSensiveisSmallFileName As String = "dados_sensiveis_small_gray.png"
    Friend Const VisualizarFileName As String = "Visualizar.jpg"

    ''' <summary>
    ''' This is evaluated once, when the class is first used. Resource names are looked up in the
    ''' assembly holding this code, so they must match resources embedded there.
    ''' </summary>
    Shared ass As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

    Friend Shared Function GetImage(ByVal imageName As String) As Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle
        Return GetHandle(imageName)
    End Function

    Private Shared Function GetHandle(ByVal file As String) As Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle
        Return New Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle(ass, file)
    End Function

End Class

''' <summary>
''' 04/02/2019
''' </summary>
Friend Class RGPD_Button
    Inherits Button
    ''' <summary>
    ''' Width, height, x and y are in pixels. Text is left empty so that only the image shows. The
    ''' hover and pressed colours stay white, so the flat button does not change colour when used.
    ''' </summary>
    Friend Sub New(ByVal width As Integer, ByVal height As Integer, ByVal x As Integer, ByVal y As Integer, ByVal img As Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle)
        InitializeComponent(width, height, x, y, img)
    End Sub

    Private Sub InitializeComponent(ByVal width As Integer, ByVal height As Integer, ByVal x As Integer, ByVal y As Integer, ByVal img As Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle)
        Me.Visible = True
        Me.Enabled = True
        Me.AutoSize = False
        Me.Width = width
        Me.Height = height
        Me.Location = New Drawing.Point(x, y)
        Me.BackgroundImage = img
        Me.BackgroundImageLayout = ImageLayout.Center
        Me.Text = ""
        Me.BackColor = Drawing.Color.White
        Me.FlatAppearance.BorderColor = Drawing.Color.Silver
        Me.FlatStyle = FlatStyle.Flat
        Me.FlatAppearance.MouseOverBackColor = Drawing.Color.White
        Me.FlatAppearance.MouseDownBackColor = Drawing.Color.White

    End Sub

End Class
