''' <summary>
''' Substituto do agendador do sistema em que o programa registra a execução automática de um
''' agendamento (um hospedeiro que não é recompilado aqui). Guarda só o registro: uma linha no
''' formato do cron ("MM HH * * * mono programa.exe N") em &lt;dados comuns&gt;\Agenda\N.cron, relida
''' (e retirada) por Ler_parms. Nada instala nem executa essa linha: nenhuma execução no horário acontece.
''' </summary>
Public NotInheritable Class ConfigWriter

    Public Shared Function PastaAgenda() As String
        Return IO.Path.Combine(SyncEntry.GetCommonDataPath(), "Agenda")
    End Function

    Public Shared Function ArquivoAgenda(ByVal id As Integer) As String
        Return IO.Path.Combine(PastaAgenda(), id.ToString() & ".cron")
    End Function

    ''' <summary>
    ''' Lê o registro atual do agendamento (em agenda) e o retira; Salvar grava o novo.
    ''' </summary>
    Public Function Ler_parms(ByVal id As Integer, ByRef agenda As String, ByVal filtro As String) As Boolean
        agenda = String.Empty
        Dim arq As String = ArquivoAgenda(id)
        Try
            If IO.File.Exists(arq) Then
                agenda = IO.File.ReadAllText(arq).Trim()
                IO.File.Delete(arq)
            End If
            Return True
        Catch ex As Exception
            agenda = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Grava o horário (texto "HH:MM" guardado em JsonCredentials) do agendamento.
    ''' </summary>
    Public Function Salvar(ByVal alvo As StorageTarget, ByRef agenda As String, ByRef erro As String, ByVal substituir As Boolean) As Boolean
        agenda = String.Empty
        Dim hora As Date
        If alvo.Number <= 0 Then
            erro = "Agendamento sem número."
            Return False
        End If
        If Not Date.TryParseExact(Trim(alvo.JsonCredentials), "HH:mm", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, hora) Then
            erro = "Horário inválido: " & alvo.JsonCredentials
            Return False
        End If
        Dim arq As String = ArquivoAgenda(alvo.Number)
        If IO.File.Exists(arq) AndAlso Not substituir Then
            erro = "Agendamento já registrado."
            Return False
        End If
        Try
            agenda = hora.Minute & " " & hora.Hour & " * * * mono """ & GetType(ConfigWriter).Assembly.Location & """ " & alvo.Number
            IO.Directory.CreateDirectory(PastaAgenda())
            IO.File.WriteAllText(arq, agenda & vbLf)
            Return True
        Catch ex As Exception
            erro = ex.Message
            Return False
        End Try
    End Function

End Class
