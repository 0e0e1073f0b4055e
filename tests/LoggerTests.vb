Imports MembershipRolesProfiles.RGPD
Imports Xunit

''' <summary>
''' RGPD_Logger over the sample logs: Ana (BI 11111111) accessed Maria and João, then João, and
''' before that opened a listing with no data subject; Rui accessed Maria last.
''' </summary>
Public Class LoggerTests

    ''' <summary>
    ''' AllAsList gives Nome first and BI second, so index 0 searches the nome column and index 1
    ''' the bi column.
    ''' </summary>
    Private ReadOnly _logger As New RGPD_Logger(Host.ConnString)
    Private ReadOnly _nome As RGPD_TipoPesquisa = RGPD_TipoPesquisa.AllAsList()(0)
    Private ReadOnly _bi As RGPD_TipoPesquisa = RGPD_TipoPesquisa.AllAsList()(1)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a freshly refilled
    ''' database.
    ''' </summary>
    Public Sub New()
        Host.FillDatabase()
    End Sub

    <Fact>
    Public Sub BySubjectName_NewestFirst_WithUserAndAllSubjects()
        ' "MARIA" in capitals still matches, because the search lowers both the column and the
        ' keyword before strpos.
        Dim logs As List(Of RGPD_Log) = _logger.GetLogs(RGPD_TipoConsulta.ByEntidade, _nome, "MARIA")
        Assert.Equal({"Rui Operador", "Ana Utilizadora"}, logs.Select(Function(l) l.EntidadeUtilizador.Nome))
        Assert.Equal({New DateTime(2026, 1, 3, 11, 30, 15), New DateTime(2026, 1, 2, 10, 0, 0)}, logs.Select(Function(l) l.Data))
        Assert.Equal({"10.0.0.4", "Tesouraria", "Dados bancários"}, {logs(0).IP, logs(0).Modulo, logs(0).Vista})
        ' Subjects come in rgpd_log_titular id order, since the query sorts by t.id after the log.
        Assert.Equal({"Maria Exemplo Costa", "João Titular"}, logs(1).EntidadesTitulares.Select(Function(e) e.Nome))
    End Sub

    <Fact>
    Public Sub ByUserBI()
        ' "1111" is a substring of Ana's BI 11111111, so all three of her logs come back newest
        ' first, with the older listing last.
        Dim logs As List(Of RGPD_Log) = _logger.GetLogs(RGPD_TipoConsulta.ByUtilizador, _bi, "1111")
        Assert.Equal({"Dados pessoais", "Morada", "Listagem"}, logs.Select(Function(l) l.Vista))
        Assert.Equal("João Titular - Bi: 22222222", logs(1).GetFirstEntidadeTitular().ToSimpleString())
    End Sub

    <Fact>
    Public Sub ByIds_InEitherRole()
        ' The ids go through unnest instead of a column search; the same call shape selects
        ' subject or user by tipoConsulta alone.
        Assert.Equal({"Dados pessoais", "Morada"}, _logger.GetLogs(RGPD_TipoConsulta.ByEntidade, {3}.ToList()).Select(Function(l) l.Vista))
        Assert.Equal({"Dados bancários"}, _logger.GetLogs(RGPD_TipoConsulta.ByUtilizador, {4}.ToList()).Select(Function(l) l.Vista))
    End Sub

    <Fact>
    Public Sub NoMatch_GivesAnEmptyList()
        ' A name searched in the bi column matches no entity, so the IN list is empty and no log
        ' comes back; id 3 made no accesses as a user.
        Assert.Empty(_logger.GetLogs(RGPD_TipoConsulta.ByEntidade, _bi, "maria"))
        Assert.Empty(_logger.GetLogs(RGPD_TipoConsulta.ByUtilizador, {3}.ToList()))
    End Sub

End Class
