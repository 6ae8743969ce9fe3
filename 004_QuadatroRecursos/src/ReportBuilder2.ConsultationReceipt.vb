' Builds the printable text of a consultation receipt as a single string. The function first reads
' the consultation row, joined with patient and phone data. It then reads the procedure rows. Both
' queries filter by patient code, sequence number, consultation date and professional. From these
' it assembles either an escape-code layout for Normal mode or a column layout, built from
' FormatEx masks, for Epson mode. The admission start date is worked out once before the layout
' branch, and both layouts use it.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA.Impressao
Imports NORRARA.Visual

Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' Returns the receipt text, or an empty string when the consultation query reports zero or
    ''' fewer rows or when an exception occurs. If printMode is neither Normal nor Epson, the text
    ''' set at the start is returned as it stands. The applyPrinterCodes flag is read only in the
    ''' Epson branch.
    ''' </summary>
    Public Function BuildPrintReport(ByVal sequenceNumber As Integer, _
        ByVal professional As String, _
        ByVal consultationDate As String, _
        ByVal patientCode As Integer, _
        ByVal applyPrinterCodes As Boolean, _
        ByVal printMode As ModosImpressao) As String

        Dim consultation, procedures As Recordset
        Dim text, procedureLines, startDate As String

        Try

            ' Both recordsets start as Nothing, so the Is Nothing checks before the procedure
            ' loops always test a defined value.
            consultation = Nothing
            procedures = Nothing

            text = String.Empty
            procedureLines = String.Empty

            ' Single quotes inside the date and professional are doubled so that each value stays
            ' within its SQL string literal. The numeric codes are joined in directly. A result of
            ' zero or less goes to Exit Try, which skips the rest of the block and returns an
            ' empty string.
            If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM mkt_consult c " & _
                Chr(13) & "INNER join mkt_pacientes p ON c.cod_paciente=p.cod_paciente " & _
                Chr(13) & "LEFT JOIN mkt_telefone e ON c.cod_paciente=e.cod_paciente " & _
                Chr(13) & "WHERE status=1 AND c.cod_paciente=" & patientCode & " AND nums_seq=" & sequenceNumber & " AND dt_consulta='" & Replace(consultationDate, "'", "''") & "' AND user_prof='" & Replace(professional, "'", "''") & "' ORDER BY user_prof", _
                consultation, String.Empty, True, String.Empty, False) <= 0 Then
                BuildPrintReport = String.Empty
                Exit Try
            End If

            ' The start date is filled in only for an active consultation, where consult_ativa is
            ' 1. Otherwise it stays empty, and both layouts print N/I for it.
            If Val(consultation.Value("consult_ativa")) = 1 Then

                startDate = Formata_Data(consultation.ValueDate("dt_ini_atend"), FormatoDatas.AAAAMMDD, False)

                If IsDate(startDate) Then

                    ' A formatted value that parses as a date but falls on or before 1/1/1753 is
                    ' treated as missing. For example, a stored 1/1/1753 prints as N/I rather than
                    ' as a date.
                    If CDate(startDate) <= #1/1/1753# Then
                        startDate = String.Empty
                    End If

                Else
                    startDate = String.Empty
                End If

            Else
                startDate = String.Empty
            End If

            ' This query's return value is not checked. The procedure loops below run only when
            ' the recordset is not Nothing.
            AppSession.GetDatabase().TBExecutaSql("SELECT c.cod_paciente,nums_seq,user_prof,dt_consulta,cod_especia,descricao,responsavel,sexo,desc_procedimento,qtd_realizada,data_a,molar " & _
                                "FROM mkt_consult_rec r " & _
                                "LEFT JOIN mkt_paci_depe d ON d.cod_dependente=r.cod_dependente " & _
                                "INNER JOIN mkt_consult c  ON c.cod_paciente=r.cod_paciente " & _
                                "WHERE c.cod_paciente=" & patientCode & " AND nums_seq=" & sequenceNumber & " AND dt_consulta='" & Replace(consultationDate, "'", "''") & "' AND user_prof='" & Replace(professional, "'", "''") & "'", _
                                procedures, String.Empty, True, String.Empty, False)

            ' Normal mode builds the receipt from raw control characters and ESC (Chr(27))
            ' sequences. The output is opened with _printer.Compactado and closed with
            ' _printer.Normal.
            If printMode = ModosImpressao.Normal Then

                text = Chr(15) & Chr(18)

                text += Chr(27) & "!" & Chr(65)
                text += Chr(27) & "a" & Chr(2)

                text += Chr(27) & Chr(50)
                text += Chr(27) & "3" & Chr(24)

                text += _printer.Compactado

                text &= ReportHelper.BuildAddressBlock(String.Empty, True, False, False, True, False, True, False, String.Empty) & _
                Chr(27) & Chr(107) & Chr(1)

                ' The heading holds the consultation date and the value passed through the @ mask,
                ' with the same ESC "d" sequence placed before and after it.
                text &= Chr(18) & Chr(27) & Chr(120) & Chr(49) & _
                Chr(27) & Chr(33) & Chr(17) & _
                Chr(27) & "!" & Chr(4) & _
                Chr(27) & Chr(120) & Chr(48) & _
                Chr(27) & "0" & _
                Chr(27) & Chr(107) & Chr(0) & _
                Chr(27) & Chr(33) & Chr(1) & _
                Chr(27) & Chr(100) & Chr(3) & _
                "Recibo Referente a Consulta de: " & Formata_Data(consultation.Value("dt_consulta"), FormatoDatas.AAAAMMDD) & " Valor: R$ " & FormatEx(Numeros.Numero(consultation.Value("vlr_consulta")), "@@@.@@@.@@@.@@@,@@", False, True, False, False) & _
                Chr(27) & Chr(100) & Chr(3)

                text &= Chr(27) & Chr(33) & Chr(8) & _
                Chr(17) & _
                "Paciente: " & Val(consultation.Value("p.cod_paciente")) & " - " & consultation.Value("nome_paciente") & Chr(27) & Chr(33) & Chr(1)

                text &= Chr(27) & Chr(33) & Chr(17) & _
                Chr(17) & _
                "Dentista: " & consultation.Value("user_prof") & Chr(27) & Chr(33) & Chr(1)

                text &= Chr(27) & Chr(33) & Chr(17) & _
                Chr(17) & _
                "Especialidade: " & consultation.Value("cod_especia") & Chr(27) & Chr(33) & Chr(1)

                ' The same cpf column is printed as a CPF when sexo is 1 and as a CNPJ for any
                ' other value. This includes an empty field, which Val turns into 0.
                If Val(consultation.Value("sexo")) = 1 Then
                    text &= Chr(17) & _
                    "CPF: " & Formata_CPF(CStr(consultation.Value("cpf")))
                Else
                    text &= Chr(17) & _
                    "CNPJ: " & Formata_CNPJ(CStr(consultation.Value("cpf")))
                End If

                text &= Chr(17) & _
                "Endereço: " & consultation.Value("endereco") & Chr(27) & Chr(33) & Chr(1)

                text &= Chr(17) & _
                "Plano: " & consultation.Value("cod_conven") & Chr(27) & Chr(33) & Chr(1)

                ' Example: an inactive consultation, or one whose start date is 1/1/1753, leaves
                ' startDate empty and gives "Internado: N/I".
                If startDate = String.Empty Then
                    text &= Chr(17) & _
                    "Internado: N/I"
                Else
                    text &= Chr(17) & _
                    "Internado: " & startDate
                End If

                text &= Chr(27) & Chr(33) & Chr(1)

                'Indica Acidente
                text &= Chr(17) & _
                If(Val(consultation.Value("acidente")) = 1, "Acidente: Sim ", "Acidente: Não ") & _
                If(Val(consultation.Value("acidente_trabalho")) = 1, "Acidente de trabalho: Sim ", "Acidente de trabalho: Não ") & _
                Chr(27) & Chr(33) & Chr(1)

                ' Each line feed inside the billing note is replaced by the ESC "d" sequence, so
                ' no bare Chr(10) from the note reaches the output.
                text &= Chr(17) & _
                "Observação: " & Replace(consultation.Value("observ_fatura"), Chr(10), Chr(27) & Chr(100) & Chr(1)) & Chr(27) & Chr(33) & Chr(1)

                ' The procedure recordset is read forward once, and each row becomes one entry
                ' ending in Chr(10). The "Celular" label carries the data_a date, and "Possui"
                ' carries molar formatted by FormatTwoDecimals.
                If Not procedures Is Nothing Then
                    procedureLines = String.Empty
                    Do While Not procedures.EOF

                        procedureLines &= Chr(27) & Chr(33) & Chr(17) & _
                        procedures.Value("desc_procedimento") & _
                        " Qtde: " & Numeros.Numero(procedures.Value("qtd_realizada")) & _
                        " Celular: " & Formata_Data(procedures.Value("data_a"), FormatoDatas.AAAAMMDD) & _
                        " Possui: " & ReportHelper.FormatTwoDecimals(CStr(procedures.Value("molar")), String.Empty) & Chr(27) & Chr(33) & Chr(1) & Chr(10)
                        procedures.MoveNext()
                    Loop

                    ' When the recordset has no rows, procedureLines stays empty and no procedure
                    ' block is added.
                    If procedureLines <> String.Empty Then
                        text &= Chr(17) & _
                        procedureLines & Chr(27) & Chr(33) & Chr(1)
                    End If
                End If

                text &= _printer.Normal

            ElseIf printMode = ModosImpressao.Epson Then

                ' Epson mode starts from a different set of BuildAddressBlock flags than Normal
                ' mode. It places each value through a FormatEx @ mask and separates sections with
                ' rules of 134 dashes.
                text = ReportHelper.BuildAddressBlock(String.Empty, True, True, True, False, False, True, False, String.Empty)

                text &= Space(30) & "Recibo referente a Consulta de: " & _
                Formata_Data(consultation.Value("dt_consulta"), FormatoDatas.AAAAMMDD) & " Valor: " & _
                FormatEx(Numeros.Numero(consultation.Value("vlr_consulta")), "R$ 999.999.999.999.999,99", False, True, False, False) & _
                Chr(13) & _
                Chr(10)
                text &= New String("-"c, 134) & Chr(10)

                text &= "Paciente: [" & ImpZeros(consultation.ValueInteger("p.cod_paciente"), 5, False, True, False) & "] " & _
                FormatEx(consultation.Value("nome_paciente"), "@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@", False, True, False, False) & _
                Space(18) & _
                "Profissional: [" & _
                FormatEx(consultation.Value("user_prof"), "@@@@@@@@@@@@@@@@@@@@", False, True, False, False) & _
                "] " & _
                FormatEx(consultation.Value("cod_especia"), "@@@@@@@@@@@@@@@@@@@@", False, True, False, False) & _
                "] " & _
                "Plano: [" & _
                FormatEx(Val(consultation.Value("cod_conven")) & "-" & consultation.Value("c.nome_conven"), "@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@", False, True, False, False) & _
                "] "

                'Indica Acidente
                text &= _
                "Acidente: [" & _
                FormatEx(If(Val(consultation.Value("acidente")) = 1, "Sim", "Não"), "@@@@@@@@@@@@@@@@@@@@", False, True, False, False) & _
                "] " & _
                "Desc. Acid: [" & _
                FormatEx(consultation.Value("descr_acidente"), "@@@@@@@@@@@@@@@@@@@@", False, True, False, False) & _
                "] "

                ' The company-statement flag comes from n_acid_troba and its text from m_trab.
                ' This segment ends with Chr(13) alone, without a line feed.
                text &= _
                If(Val(consultation.Value("n_acid_troba")) = 1, "Manifestação da empresa: [Sim ", "Manifestação da empresa: [Não ") & _
                FormatEx(consultation.Value("m_trab"), "@@@@@@@@@@@@@@@@@@@@", False, True, False, False) & _
                "] " & _
                Chr(13)

                ' With no start date, both Ativo and Internado print N/I. Otherwise Ativo formats
                ' dt_ini_atend again, and Internado prints startDate, which has already been
                ' checked.
                If startDate = String.Empty Then
                    text &= "Ativo: N/I" & _
                    Chr(10) & _
                    Space(20) & _
                    "Internado: N/I"
                Else
                    text &= "Ativo: " & Formata_Data(consultation.ValueDate("dt_ini_atend"), FormatoDatas.AAAAMMDD, False) & _
                    Chr(13) & _
                    Chr(10) & _
                    Space(20) & _
                    "Internado: " & startDate
                End If

                ' This Sim/Não value follows consult_ativa directly, whether or not a start date
                ' was found.
                text &= Space(18) & _
                FormatEx(If(Val(consultation.Value("consult_ativa")) = 1, "Sim", "Não"), "@@@@@@@@@@@@@@@@@@@@", False, True, False, False) & _
                Chr(13)

                ' Here the cpf column is always formatted as a CPF, unlike the Normal layout,
                ' which chooses between CPF and CNPJ by sexo.
                text &= "Comp. Desp.: " & _
                FormatEx(Formata_CPF(CStr(consultation.Value("cpf"))), "@@@@@@@@@@@@@@", False, True, False, False) & _
                Chr(13) & _
                Chr(10)

                text &= "Endereço: " & _
                FormatEx(consultation.Value("endereco"), "@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@", False, True, False, False) & _
                Chr(13) & _
                Chr(10)

                text &= "Observação: "

                text &= FormatEx(consultation.Value("observ_fatura"), "@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@", False, True, False, False) & _
                Chr(13) & _
                Chr(10)

                If Not procedures Is Nothing Then
                    procedureLines = String.Empty
                    ' The same recordset is read in this branch, but only one branch runs per
                    ' call, so the single forward pass is enough.
                    Do While Not procedures.EOF
                        procedureLines &= "Procedimento: [" & procedures.Value("desc_procedimento") & "] Qtde: [" & Numeros.Numero(procedures.Value("qtd_realizada")) & "] " & _
                        "Data: [" & Formata_Data(procedures.Value("data_a"), FormatoDatas.AAAAMMDD) & "] " & _
                        "Descrição: [" & ReportHelper.FormatTwoDecimals(CStr(procedures.Value("molar")), String.Empty) & "]" & _
                        Chr(13) & _
                        Chr(10)
                        procedures.MoveNext()
                    Loop

                    ' The dashed rule and the "RECEBIDO PELO PACIENTE" heading appear only when at
                    ' least one procedure row produced text.
                    If procedureLines <> String.Empty Then
                        text &= New String("-"c, 134) & Chr(10)
                        text &= "RECEBIDO PELO PACIENTE " & procedureLines
                    End If
                End If

                ' When the flag is set, _printer.LinhaNormal and _printer.Compactado are placed in
                ' front of the whole Epson text.
                If applyPrinterCodes Then
                    text = _printer.LinhaNormal & _
                    _printer.Compactado & _
                        text
                End If

            End If

            ' Both recordset references are cleared before the text is returned.
            procedures = Nothing
            consultation = Nothing

            BuildPrintReport = text

        Catch ex As Exception
            ' Any exception is passed to ExibeErros, and the caller receives an empty string, the
            ' same result as a missing consultation.
            ExibeErros(ex, String.Empty)
            BuildPrintReport = String.Empty
        End Try

    End Function

End Class
