''' <summary>
''' Substituto do agendador do sistema em que o programa registra a execução automática de um ponto
''' de backup (um hospedeiro que não é recompilado aqui). Guarda só o registro: uma linha no formato
''' do cron ("MM HH * * * mono programa.exe N") em &lt;dados comuns&gt;\Agenda\N.cron, relida (e
''' retirada) por Schedule(numero, ...). Nada instala nem executa essa linha: nenhuma execução no horário acontece.
''' </summary>
Public NotInheritable Class BackupJob

    Public Shared Function PastaAgenda() As String
        Return IO.Path.Combine(BackupSettings.GetCommonDataFolder(), "Agenda")
    End Function

    Public Shared Function ArquivoAgenda(ByVal numero As Byte) As String
        Return IO.Path.Combine(PastaAgenda(), numero.ToString() & ".cron")
    End Function

    ''' <summary>
    ''' Lê o registro atual do ponto (em agenda) e o retira; a outra sobrecarga grava o novo.
    ''' </summary>
    Public Function Schedule(ByVal numero As Byte, ByRef agenda As String, ByVal filtro As String) As Boolean
        agenda = String.Empty
        Dim arq As String = ArquivoAgenda(numero)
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
    ''' Grava o horário do ponto (texto "HHhMM" guardado em GetDestination).
    ''' </summary>
    Public Function Schedule(ByVal cfg As BackupSettings, ByRef agenda As String, ByRef erro As String) As Boolean
        agenda = String.Empty
        If cfg Is Nothing OrElse cfg.GetSlotNumber() < 1 OrElse cfg.GetSlotNumber() > 5 Then
            erro = "Ponto de backup inválido."
            Return False
        End If
        Dim hora As Date
        If Not Date.TryParseExact(Trim(cfg.GetDestination()).ToLower(), "HH'h'mm", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, hora) Then
            erro = "Horário inválido: " & cfg.GetDestination()
            Return False
        End If
        Try
            agenda = hora.Minute & " " & hora.Hour & " * * * mono """ & GetType(BackupJob).Assembly.Location & """ " & cfg.GetSlotNumber()
            IO.Directory.CreateDirectory(PastaAgenda())
            IO.File.WriteAllText(ArquivoAgenda(cfg.GetSlotNumber()), agenda & vbLf)
            Return True
        Catch ex As Exception
            erro = ex.Message
            Return False
        End Try
    End Function

End Class
