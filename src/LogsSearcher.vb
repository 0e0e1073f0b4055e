' A search panel for RGPD log entries, built as a Gizmox WebGUI control. Populate must run first:
' it stores the logger and a result callback and fills the search-type combo. Clicking the button
' or pressing Enter in the text box runs Search, which queries the logger and hands the logs to
' the callback.
Imports System.Collections.Generic
Imports System.Linq
Imports Gizmox.WebGUI.Forms
Imports MembershipRolesProfiles.RGPD

Public Class LogsSearcher

    Private _service As RGPD_Logger
    ''' <summary>
    ''' Gets the consult type and the logs found by each completed search; when Nothing, the results
    ''' are dropped.
    ''' </summary>
    Private _onPesquisaAction As Action(Of RGPD_TipoConsulta, List(Of RGPD_Log))

    Private Sub LogsSearcher_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StylesDefault.SetButtonStyle(btnPesquisar)
        StylesDefault.SetRadioButtonStyle(rbConsultasA)
        StylesDefault.SetRadioButtonStyle(rbConsultasPor)
        StylesDefault.SetTextBoxStyle(txtPesquisa)
        StylesDefault.SetComboBoxStyle(cmbTipoPesquisa)
        StylesDefault.SetLabelStyle(Label1)
        StylesDefault.SetLabelStyle(Label2)
    End Sub

    Public Sub Populate(ByVal service As RGPD_Logger, ByVal onPesquisaAction As Action(Of RGPD_TipoConsulta, List(Of RGPD_Log)))
        _service = service
        _onPesquisaAction = onPesquisaAction

        'Populate tipos de pesquisa
        Dim tpPesquisa = RGPD_TipoPesquisa.AllAsList()
        cmbTipoPesquisa.DisplayMember = "Descricao"
        cmbTipoPesquisa.ValueMember = "ID"
        cmbTipoPesquisa.DataSource = tpPesquisa
        ' Index 0 is only a valid selection when the list has entries.
        If tpPesquisa.Any Then
            cmbTipoPesquisa.SelectedIndex = 0
        End If

        txtPesquisa.Text = ""
    End Sub

    Private Sub Search()
        Dim pesquisa = txtPesquisa.Text
        Dim consultaType As RGPD_TipoConsulta
        Dim tpPesquisa = DirectCast(cmbTipoPesquisa.SelectedItem, RGPD_TipoPesquisa)

        ' Whitespace-only text such as "  " trims to empty and cancels the search, but non-blank
        ' text is passed on untrimmed.
        If String.IsNullOrEmpty(pesquisa) OrElse String.IsNullOrEmpty(pesquisa.Trim()) Then
            Return
        End If

        If tpPesquisa Is Nothing Then
            Return
        End If

        consultaType = If(rbConsultasA.Checked, RGPD_TipoConsulta.ByEntidade, RGPD_TipoConsulta.ByUtilizador)

        ' _service is set only by Populate, so this call requires Populate to have run.
        Dim logs = _service.GetLogs(consultaType, tpPesquisa, pesquisa)

        If Not _onPesquisaAction Is Nothing Then
            _onPesquisaAction.Invoke(consultaType, logs)
        End If
    End Sub

    Private Sub btnPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPesquisar.Click
        Search()
    End Sub

    Private Sub txtPesquisa_EnterKeyDown(ByVal objSender As Object, ByVal objArgs As KeyEventArgs) Handles txtPesquisa.EnterKeyDown
        Search()
    End Sub
End Class
