' Copies every table of one configured record's source database into its destination database,
' showing progress and building a text log. SyncAllTables loads the configuration for an id and
' opens both connections into the class fields. It then hands each non-empty table's recordset to
' Sinc_Copia_ABA_Tab_BancoATE, which reads those same fields, so that helper only works while
' SyncAllTables is running. A failed table stops the loop and raises the Att_Enlace flag. The log
' may be mailed at the end, and every exit path clears Empresa and closes whichever connections
' were opened.
Imports System.Text

Public NotInheritable Class DatabaseSync
    ''' <summary>
    ''' BdOrigem, BdDestino and Empresa are set during SyncAllTables, shared with
    ''' Sinc_Copia_ABA_Tab_BancoATE, and reset to Nothing before SyncAllTables returns.
    ''' </summary>
    Private PopUp As NORRARA.Visual.PopUpProgress = Nothing
    Private BdOrigem As NORRARA.Dados.BaseDados = Nothing
    Private BdDestino As NORRARA.Dados.BaseDados = Nothing
    Private Empresa As IniConfig = Nothing

    Public Function SyncAllTables(ByVal Id As Integer,
                                  ByVal PPopUp As NORRARA.Visual.PopUpProgress,
                                  ByRef LogSinc As StringBuilder,
                                  ByRef Att_Enlace As Boolean) As Boolean

        ' Att_Enlace starts False and only becomes True when a table copy fails; RunSyncForId
        ' treats Resultado True with Att_Enlace True as a failed run.
        Att_Enlace = False
        ' A Nothing builder from the caller is replaced, and the new builder reaches the caller
        ' through ByRef, so later logging never meets a null builder.
        If (LogSinc Is Nothing) Then LogSinc = New StringBuilder

        'Aqui eu recupero a credencial do cliente
        Dim Erro0 As String = String.Empty
        Empresa = New IniConfig(ActiveDatabase, Id, Erro0)
        ' Any non-blank error text from IniConfig aborts the run before any connection is opened.
        If (Not String.IsNullOrWhiteSpace(Erro0)) Then
            Logger.LogError(Erro0, LogSinc, String.Empty)
            Empresa = Nothing
            Return False
        End If
        Dim CabLog As String = StringTable.GetText(926521297) & CStr(Empresa.GetRecord().Number) & StringTable.GetText(926522848)

        Logger.LogInfo(CabLog & StringTable.GetText(926520353) & Empresa.GetRecord().Label, False, LogSinc, String.Empty)
        ' A disabled record is logged and rejected before any connection is opened.
        If (Not Empresa.GetRecord().Enabled) Then
            Logger.LogError(CabLog & StringTable.GetText(926519975), LogSinc, String.Empty)
            Empresa = Nothing
            Return False
        End If

        ' Inicializa variaveis de conexao
        Erro0 = String.Empty
        BdOrigem = Empresa.GetDbInfo().AbrirConexao(720, Erro0, Empresa.IsEnabledPrimary(), False)
        If (BdOrigem Is Nothing) Then
            Logger.LogError(CabLog & StringTable.GetText(926515267) & Erro0, LogSinc, String.Empty)
            Empresa = Nothing
            Return False
        End If
        Erro0 = String.Empty
        ' If the destination cannot be opened, the already open source is closed before returning.
        BdDestino = Empresa.GetSecondaryDbInfo().AbrirConexao(720, Erro0, Empresa.IsEnabledSecondary(), True)
        If (BdDestino Is Nothing) Then
            Logger.LogError(CabLog & StringTable.GetText(926515379) & Erro0, LogSinc, String.Empty)
            BdOrigem.DBFechar()
            BdOrigem = Nothing
            Empresa = Nothing
            Return False
        End If


        Dim Resultado As Boolean = True
        Dim Tabelas As String() = Nothing
        Tabelas = BdOrigem.DBRetornaListaTabelas
        ' A missing or empty table list marks the run failed, but the run still reaches the final
        ' log, mail and cleanup steps.
        If (Tabelas Is Nothing OrElse Tabelas.Length <= 0) Then
            Logger.LogError(CabLog & StringTable.GetText(926515428) & Erro0, LogSinc, String.Empty)
            Resultado = False
        End If

        If (Resultado) Then
            'Copia Tabela
            NORRARA.Visual.Forms.DoEvents()
            PopUp = PPopUp
            ' The bar has one step per table plus one for the closing update, so 3 tables give 4
            ' steps.
            If (PopUp IsNot Nothing) Then PopUp.Show(Tabelas.Length + 1, StringTable.GetText(926520374), StringTable.GetText(926515398), True, True)
            For Each Tabela As String In Tabelas
                If (PopUp IsNot Nothing) Then PopUp.Update(-1, StringTable.GetText(926515513) & Tabela, False)
                Erro0 = String.Empty
                Dim Registro As NORRARA.Dados.Recordset = Nothing
                ' Only tables for which the query reports more than zero rows are copied. Empty
                ' tables are never created in the destination, because table creation happens only
                ' inside the copy helper.
                Dim Linhas As Integer = BdOrigem.TBExecutaSql(StringTable.GetText(926515458) & Tabela, Registro, Erro0, String.Empty, Nothing, True)
                If (Linhas > 0) Then
                    ' The first table that fails stops the loop; Resultado keeps its value and the
                    ' failure is carried by Att_Enlace.
                    If (Not Sinc_Copia_ABA_Tab_BancoATE(Registro, Tabela, LogSinc)) Then
                        Logger.LogError(CabLog & StringTable.GetText(926515479) & Erro0, LogSinc, String.Empty)
                        Att_Enlace = True
                        Exit For
                    End If
                End If
            Next

            If (PopUp IsNot Nothing) Then
                PopUp.Update(-1, StringTable.GetText(926515531), False)
                PopUp.Hide(True)
            End If
        End If

        Logger.LogError(CabLog & StringTable.GetText(926520667) & If(Att_Enlace, StringTable.GetText(926520751), String.Empty), Att_Enlace, LogSinc, String.Empty)

        'Envia Email
        If (Empresa.GetRecord().IsSet) Then
            Dim Email As SmtpSettings = Empresa.GetMailSettings()
            ' Mail goes out only when the record IsSet, the mail settings are enabled and SmtpOk
            ' passes. A send failure is only logged and does not change the result.
            If (Email.IsEnabled AndAlso Email.Access.SmtpOk()) Then
                Erro0 = String.Empty
                ' The subject gets an extra prefix unless the run fully succeeded, and the body
                ' carries the whole log gathered so far.
                If (Logger.SendMail(Email.Access, If(Resultado AndAlso Not Att_Enlace, String.Empty, StringTable.GetText(926520752)) & StringTable.GetText(926515547) & CStr(Id), StringTable.GetText(926520802) & CabLog & StringTable.GetText(926520828) & Empresa.GetRecord().Label & StringTable.GetText(926520820) & If(Resultado, StringTable.GetText(926520667) & If(Att_Enlace, StringTable.GetText(926520751), String.Empty), StringTable.GetText(926520781)) & StringTable.GetText(926520794) & LogSinc.ToString, Erro0, Email.Host, String.Empty)) Then
                    Logger.LogInfo(StringTable.GetText(926515616) & Trim(Trim(Email.Access.Email) & StringTable.GetText(926522848) & Trim(Email.Host)), LogSinc, String.Empty)
                Else
                    Logger.LogError(StringTable.GetText(926515613) & Erro0, LogSinc, String.Empty)
                End If
            End If
            Email = Nothing
        End If

        BdOrigem.DBFechar()
        BdOrigem = Nothing
        BdDestino.DBFechar()
        BdDestino = Nothing
        Empresa = Nothing
        NORRARA.Visual.Forms.DoEvents()
        Return Resultado
    End Function

    Private Function Sinc_Copia_ABA_Tab_BancoATE(ByVal Registro As NORRARA.Dados.Recordset, ByVal Tabela As String, ByRef LogSinc As StringBuilder) As Boolean
        ' Relies on Empresa, BdDestino and PopUp having been set by SyncAllTables.
        Dim CabLog As String = StringTable.GetText(926521297) & CStr(Empresa.GetRecord().Number) & StringTable.GetText(926522848)
        Dim Tab As NORRARA.Dados.ITabelas.InfoTabela = Registro.GetTableInfo(Tabela)

        ' A table without a name or without fields returns False, which makes the caller flag
        ' Att_Enlace and stop.
        If (String.IsNullOrWhiteSpace(Tab.Nome) OrElse Tab.Campos Is Nothing OrElse Tab.Campos.Count <= 0) Then
            Logger.LogInfo(CabLog & StringTable.GetText(926515653), LogSinc, String.Empty)
            Return False
        End If

        ' When GetPrimaryText is set, only the table whose name matches it after trimming and
        ' lowercasing is copied, so " Abc" matches "ABC". Every other table returns True and is
        ' skipped without counting as a failure.
        If (Not String.IsNullOrWhiteSpace(Empresa.GetPrimaryText()) AndAlso Not (Trim(Empresa.GetPrimaryText()).ToLower = Trim(Tab.Nome).ToLower)) Then
            Return True
        End If
        ' The destination table is created and filled under the trimmed, lowercase name.
        Tab.Nome = Trim(Tab.Nome).ToLower
        Logger.LogInfo(CabLog & StringTable.GetText(926531122) & Tab.Nome, False, LogSinc, String.Empty)

        Dim Erro As String = String.Empty
        If Not BdDestino.DBCriaTabela(Tab, Erro) Then
            Logger.LogInfo(CabLog & StringTable.GetText(926531091) & Erro, LogSinc, String.Empty) : Return False
        End If

        ' The second bar gets one step per row plus one for the step after the optional delete, so
        ' 10 rows give 11 steps.
        If (PopUp IsNot Nothing) Then PopUp.Show2(Registro.RecordCount() + 1, StringTable.GetText(926531140) & Tab.Nome.ToLower)
        If (Empresa.IsOptionSecondary()) Then BdDestino.TBApagaRegistro(Tab.Nome, String.Empty, True, String.Empty, 0)
        If (PopUp IsNot Nothing) Then PopUp.Update2(-1, False, String.Empty)

        ' Rewinds so the copy begins at the first row, wherever earlier reads left the cursor.
        Registro.MoveFirst()
        ' Field names are read once, so each row's GetValues must keep the same order for
        ' TBGravaRegistro to pair names with values.
        Dim Cps As String() = Registro.GetFields
        While Not Registro.EOF

            Erro = String.Empty
            ' The first row that fails to write ends this table with False, and the caller then
            ' stops the whole run.
            If Not BdDestino.TBGravaRegistro(Tab.Nome.ToLower, Cps, Registro.GetValues(Nothing, False), String.Empty, True, Erro, String.Empty, String.Empty, String.Empty, False) Then
                Logger.LogInfo(CabLog & StringTable.GetText(926531243) & Tab.Nome & StringTable.GetText(926522586) & Erro, LogSinc, String.Empty)
                Return False
            End If
            If (PopUp IsNot Nothing) Then PopUp.Update2(-1, False, String.Empty)
            Registro.MoveNext()
        End While

        If (PopUp IsNot Nothing) Then PopUp.Hide2()
        Logger.LogError(CabLog & StringTable.GetText(926531227) & Tab.Nome, False, LogSinc, String.Empty)
        Return True
    End Function

End Class
