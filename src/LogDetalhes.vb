Imports MembershipRolesProfiles.RGPD

''' <summary>
''' The details of one log, shown by LogsViewer in the "Visualizar detalhe" dialog.
''' </summary>
Public Class LogDetalhes

    Public Sub Populate(ByVal log As RGPD_Log)
        ' Every data subject is listed, where the grid shows only the first.
        Dim linhas As New List(Of String) From {
            "Utilizador: " & log.EntidadeUtilizador.ToSimpleString,
            "Data/hora: " & log.Data.ToString("dd-MM-yyyy HH:mm:ss"),
            "IP: " & log.IP,
            "Programa: " & log.Modulo,
            "Categoria de dados pessoais: " & log.Vista,
            "",
            "Titulares dos dados:"}
        linhas.AddRange(log.EntidadesTitulares.Select(Function(t) "    " & t.ToSimpleString))
        lblDetalhes.Text = String.Join(Environment.NewLine, linhas)
    End Sub

End Class
