Imports Npgsql

Namespace RGPD

    ''' <summary>
    ''' Which side of a log an entity is on.
    ''' </summary>
    Public Enum RGPD_TipoConsulta
        ''' <summary>Accesses to the entity's data: it is a data subject (titular) of the log.</summary>
        ByEntidade
        ''' <summary>Accesses made by the entity: it is the log's user.</summary>
        ByUtilizador
    End Enum

    ''' <summary>
    ''' An entity field that a search can match.
    ''' </summary>
    Public Class RGPD_TipoPesquisa
        ''' <summary>The rgpd_entidade column that the search matches.</summary>
        Public ReadOnly Property ID As String
        Public ReadOnly Property Descricao As String

        Private Sub New(ByVal id As String, ByVal descricao As String)
            Me.ID = id
            Me.Descricao = descricao
        End Sub

        Public Shared Function AllAsList() As List(Of RGPD_TipoPesquisa)
            Return New List(Of RGPD_TipoPesquisa) From {New RGPD_TipoPesquisa("nome", "Nome"), New RGPD_TipoPesquisa("bi", "BI")}
        End Function
    End Class

    Public Class RGPD_LOG_Entidade
        Public Property Id As Integer
        Public Property Nome As String
        Public Property BI As String

        Public Function ToSimpleString() As String
            Return Nome & " - Bi: " & BI
        End Function
    End Class

    Public Class RGPD_Log
        Public Property Data As DateTime
        Public Property IP As String
        Public Property Modulo As String
        Public Property Vista As String
        Public Property EntidadeUtilizador As RGPD_LOG_Entidade
        Public Property EntidadesTitulares As New List(Of RGPD_LOG_Entidade)

        Public Function GetFirstEntidadeTitular() As RGPD_LOG_Entidade
            Return EntidadesTitulares.FirstOrDefault()
        End Function
    End Class

    ''' <summary>
    ''' Reads the RGPD access log from its PostgreSQL database (schema in rgpd.sql).
    ''' </summary>
    Public Class RGPD_Logger
        Private ReadOnly _connString As String

        Public Sub New(ByVal connString As String)
            _connString = connString
        End Sub

        ''' <summary>
        ''' The logs of the entities whose chosen field contains the keyword, ignoring case, with
        ''' those entities in the chosen role.
        ''' </summary>
        Public Function GetLogs(ByVal tipoConsulta As RGPD_TipoConsulta, ByVal tipoPesquisa As RGPD_TipoPesquisa, ByVal palavraChave As String) As List(Of RGPD_Log)
            Return Query(tipoConsulta, "SELECT id FROM rgpd_entidade WHERE strpos(lower(" & tipoPesquisa.ID & "), lower(@valor)) > 0", palavraChave)
        End Function

        Public Function GetLogs(ByVal tipoConsulta As RGPD_TipoConsulta, ByVal ids As List(Of Integer)) As List(Of RGPD_Log)
            Return Query(tipoConsulta, "SELECT unnest(@valor)", ids.ToArray())
        End Function

        ''' <summary>
        ''' Newest first, each with its user and all its data subjects; entidades selects the ids of
        ''' the entities from the parameter @valor.
        ''' </summary>
        Private Function Query(ByVal tipoConsulta As RGPD_TipoConsulta, ByVal entidades As String, ByVal valor As Object) As List(Of RGPD_Log)
            Dim filtro As String = If(tipoConsulta = RGPD_TipoConsulta.ByUtilizador, "l.utilizador_id IN (" & entidades & ")",
                                      "l.id IN (SELECT log_id FROM rgpd_log_titular WHERE entidade_id IN (" & entidades & "))")
            Dim sql As String = "SELECT l.id, l.data, l.ip, l.modulo, l.vista, u.id, u.nome, u.bi, e.id, e.nome, e.bi" &
                " FROM rgpd_log l JOIN rgpd_entidade u ON u.id = l.utilizador_id" &
                " LEFT JOIN rgpd_log_titular t ON t.log_id = l.id LEFT JOIN rgpd_entidade e ON e.id = t.entidade_id" &
                " WHERE " & filtro & " ORDER BY l.data DESC, l.id DESC, t.id"

            Dim logs As New List(Of RGPD_Log)
            Dim lastId As Integer = -1
            Using conn As New NpgsqlConnection(_connString)
                conn.Open()
                Using cmd As New NpgsqlCommand(sql, conn)
                    cmd.Parameters.AddWithValue("valor", valor)
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            If reader.GetInt32(0) <> lastId Then
                                lastId = reader.GetInt32(0)
                                logs.Add(New RGPD_Log With {.Data = reader.GetDateTime(1), .IP = reader.GetString(2), .Modulo = reader.GetString(3),
                                                            .Vista = reader.GetString(4), .EntidadeUtilizador = ReadEntidade(reader, 5)})
                            End If
                            If Not reader.IsDBNull(8) Then logs.Last().EntidadesTitulares.Add(ReadEntidade(reader, 8))
                        End While
                    End Using
                End Using
            End Using
            Return logs
        End Function

        Private Shared Function ReadEntidade(ByVal reader As NpgsqlDataReader, ByVal first As Integer) As RGPD_LOG_Entidade
            Return New RGPD_LOG_Entidade With {.Id = reader.GetInt32(first), .Nome = reader.GetString(first + 1), .BI = reader.GetString(first + 2)}
        End Function
    End Class

End Namespace
