' Shows audit log search results as a stack of drill-down viewers inside one panel. Populate must
' run first, because it creates the logger service that every search uses and fills the
' search-type combo. A quick search or the popup search clears the history and pushes one viewer.
' Each viewer gets SearchByEntidade as a callback, so drilling into an entity pushes another
' viewer on top. Only the top of the stack is shown, and Back pops it to reveal the one beneath.
Imports Gizmox.WebGUI.Forms
Imports MembershipRolesProfiles.RGPD

Public Class LogsMainViewer

    Private _service As RGPD_Logger
    ''' <summary>
    ''' History of viewers; the last item is the one on display.
    ''' </summary>
    Private _stackControls As New List(Of LogsViewer)

    ''' <summary>
    ''' Created on the first click and kept afterwards, so later clicks reopen the same searcher
    ''' with its state.
    ''' </summary>
    Private _searcherForm As Form


    Public Sub Populate(ByVal connString As String)
        _service = New RGPD_Logger(connString)
        Me.btnBack.Visible = False

        Dim tiposPesquisa = RGPD_TipoPesquisa.AllAsList()

        Me.cmbTipoPesquisa.DisplayMember = "Descricao"
        Me.cmbTipoPesquisa.ValueMember = "ID"
        Me.cmbTipoPesquisa.DataSource = tiposPesquisa

        If tiposPesquisa.Any() Then
            Me.cmbTipoPesquisa.SelectedIndex = 0
        End If

        Me.txtPesquisa.Text = ""

    End Sub

    Private Sub Search(ByVal tipoConsulta As RGPD_TipoConsulta)
        Dim palavraChave As String = Me.txtPesquisa.Text
        ' Blank or whitespace-only text runs no query.
        If String.IsNullOrEmpty(palavraChave) OrElse String.IsNullOrEmpty(palavraChave.Trim()) Then
            Return
        End If

        Dim tipoPesquisaSelect As RGPD_TipoPesquisa = DirectCast(Me.cmbTipoPesquisa.SelectedItem, RGPD_TipoPesquisa)
        If tipoPesquisaSelect Is Nothing Then
            Return
        End If

        Dim logs As List(Of RGPD_Log) = _service.GetLogs(tipoConsulta, tipoPesquisaSelect, palavraChave)
        ' Clearing before AddViewer makes the new result the only entry, so Back stays hidden.
        Me._stackControls.Clear()
        AddViewer(tipoConsulta, logs)

    End Sub

    Private Sub SearchByEntidade(ByVal entidade As RGPD_LOG_Entidade, ByVal tipoConsulta As RGPD_TipoConsulta)
        ' The stack is not cleared here, so the new viewer is placed above the one that called it.
        Dim logs As List(Of RGPD_Log) = _service.GetLogs(tipoConsulta, {entidade.Id}.ToList())
        AddViewer(tipoConsulta, logs)
    End Sub

    Private Sub AddViewer(ByVal tipoConsulta As RGPD_TipoConsulta, ByVal logs As List(Of RGPD_Log))
        ' An empty result also throws away the whole history, not only the new page.
        If logs Is Nothing OrElse Not logs.Any Then
            Me.pnlContent.Controls.Clear()
            Me._stackControls.Clear()
            Me.btnBack.Visible = False
            MessageBox.Show("Não existem registos.")
            Return
        End If

        Dim viewer As New LogsViewer()

        viewer.Populate(tipoConsulta, logs, AddressOf SearchByEntidade)

        viewer.Dock = DockStyle.Fill

        Me._stackControls.Add(viewer)
        AddNextViewerToPanel()
    End Sub

    Private Sub AddNextViewerToPanel()
        Me.pnlContent.Controls.Clear()
        If Not _stackControls.Any() Then
            Return
        End If

        Dim lastViewer = _stackControls.Last()
        Me.pnlContent.Controls.Add(lastViewer)

        ' With a single viewer there is nothing to go back to; after one drill-down Count is 2 and
        ' Back appears.
        Me.btnBack.Visible = (_stackControls.Count > 1)
    End Sub

    Private Sub btnConsultasA_Click(sender As Object, e As EventArgs) Handles btnConsultasA.Click
        Search(RGPD_TipoConsulta.ByEntidade)
    End Sub

    Private Sub btnConsultasPor_Click(sender As Object, e As EventArgs) Handles btnConsultasPor.Click
        Search(RGPD_TipoConsulta.ByUtilizador)
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click

        If Not _stackControls.Any() Then
            Return
        End If

        ' Removing the top makes the previous viewer the last item, which AddNextViewerToPanel
        ' then displays.
        Me._stackControls.Remove(Me._stackControls.Last())
        Me.AddNextViewerToPanel()
    End Sub

    Private Sub LogsMainViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        StylesDefault.SetButtonStyle(Me.btnConsultasA)
        StylesDefault.SetButtonStyle(Me.btnConsultasPor)
        StylesDefault.SetButtonStyle(Me.btnBack)

        StylesDefault.SetButtonStyle(Me.btnPesquisa)
    End Sub

    Private Sub btnPesquisa_Click(sender As Object, e As EventArgs) Handles btnPesquisa.Click
        If _searcherForm Is Nothing Then
            Dim searcherControl = New LogsSearcher()
            searcherControl.Populate(Me._service, AddressOf OnPesquisa)
            searcherControl.Dock = DockStyle.Fill

            _searcherForm = New Form()
            _searcherForm.Controls.Add(searcherControl)
            _searcherForm.Height = 180
            _searcherForm.Width = 570
            StylesDefault.SetPopupStyle(_searcherForm)
        End If

        _searcherForm.ShowDialog()
    End Sub

    Private Sub OnPesquisa(ByVal tipoConsulta As RGPD_TipoConsulta, ByVal logs As List(Of RGPD_Log))
        ' Unlike the empty branch in AddViewer, this keeps the current history and leaves the
        ' popup open.
        If Not logs.Any Then
            MessageBox.Show("Não existem registos.")
            Return
        End If

        ' A new search starts a new history, like the quick search.
        Me._stackControls.Clear()
        AddViewer(tipoConsulta, logs)
        ' The field is not reset, so the next click on the search button shows this same form
        ' again.
        CloseSearcherForm()
    End Sub

    Private Sub CloseSearcherForm()
        If _searcherForm IsNot Nothing Then
            _searcherForm.Close()
        End If
    End Sub

End Class
