' Runs a batch calculation from a filter form and writes a log file to the desktop.
' RotinaBancaria_Verifica_DadosTela checks the code and value boxes and builds a criteria string.
' RotinaBancaria_DMPorEspecie queries groups with that string and picks the items due in each
' group. RotinaBancaria_Executar feeds each group's items to a hidden SearchForm4 that
' recalculates and processes them. Processar opens the log under the file number in
' AppSession.RetryCount, which Executar also writes to, resets the running total that Executar
' adds to, and closes the file after all groups are done.
Option Explicit On
Option Strict Off
Imports System.Windows.Forms

#Region "Options"
#End Region
Partial Public Class ReportFilterForm2

#Region "Constantes locais"
#End Region

#Region "Variaveis locais"
    ''' <summary>
    ''' True only while ReportAllButton_Click runs Processar. It skips the confirmation prompt, adds
    ''' extra log lines and sets ShowDetails on each calculator.
    ''' </summary>
    Private IBPgtoPrioridade_Geral As Boolean
    ''' <summary>
    ''' Running total of the value each calculator reports. Processar resets it and
    ''' RotinaBancaria_Executar adds to it once per group.
    ''' </summary>
    Private DBValor_Total_SOLRIFEN_Gerado As Double
    ''' <summary>
    ''' Set by the first Initialize so that later calls with pResetar False leave the form's values
    ''' alone.
    ''' </summary>
    Dim Visualizou As Boolean
#End Region
#Region "Rotinas de Controle de Formulário"
    Private Sub FRM_DM_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("Imagem_Icone", 0)

        AppHost.AppSession.MainWindow().AjustaFoco(Me.Text, Me.Name, False)
        ' Passing False means the reset happens only on the first show, because Visualizou is
        ' still False then.
        Initialize(False)
    End Sub
    Private Sub FRM_DM_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().AjustaFoco(Me.Text, Me.Name, False)
        ' MyBase.Dispose is called once the form has closed, so the instance cannot be shown
        ' again.
        MyBase.Dispose()
    End Sub
    Public Sub Initialize(Optional ByVal pResetar As Boolean = False)
        If pResetar Or Visualizou = False Then
            IBPgtoPrioridade_Geral = False
            With TypeCombo
                .Items.Clear()
                .Items.Add("Por Prestações vencidas e Truncadas pelo Número de Dias de Mora")
                .SelectedIndex = 0
            End With
            ' Restores the field values stored by SaveFormFields on closing. It runs after the
            ' combo is refilled and before the boxes are configured.
            Call FormStateHelpers.LoadFormFields(Me, String.Empty)
            MinCodeBox.Configura(NORRARA.Visual.TiposDados.TextoNumero_Inteiro, Nothing, Nothing, 0, False)
            MaxCodeBox.Configura(NORRARA.Visual.TiposDados.TextoNumero_Inteiro, Nothing, Nothing, 0, False)
            FirstCodeBox.Configura(NORRARA.Visual.TiposDados.TextoNumero_Inteiro, FirstLookupButton, Nothing, 0, False)
            LastCodeBox.Configura(NORRARA.Visual.TiposDados.TextoNumero_Inteiro, LastLookupButton, Nothing, 0, False)
            ' The handlers are called by hand so that control visibility matches the check states
            ' just restored, since loading values may not raise CheckedChanged.
            Call ByPeriodCheck_CheckedChanged(ByPeriodCheck, New System.EventArgs())
            Call PeriodCheck_CheckedChanged(PeriodCheck, New System.EventArgs())
            Visualizou = True
        End If
    End Sub
    Private Sub FRM_DM_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Saves the field values so the next Initialize can restore them through LoadFormFields.
        Call FormStateHelpers.SaveFormFields(Me, String.Empty)
    End Sub
#End Region

#Region "Rotinas de Controle de Componentes"
    Private Sub FirstCodeBox_TextChanged(sender As Object, e As System.EventArgs) Handles FirstCodeBox.TextChanged
        ' Val turns empty or non-numeric text into 0, so the lookup then uses criterion 0 instead
        ' of failing.
        FirstNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela("CAMPO_NOME", "TB_BANCO_CADASTRO", "CRITERIO_ID" & CStr(Val(FirstCodeBox.Text)), False)
    End Sub
    Private Sub LastCodeBox_TextChanged(sender As Object, e As System.EventArgs) Handles LastCodeBox.TextChanged
        LastNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela("CAMPO_DESCRICAO", "TB_ESPECIE_CADASTRO", "CRITERIO_ID" & CStr(Val(LastCodeBox.Text)), False)
    End Sub
    ''' <summary>
    ''' Returns "-1" after showing a message and moving focus to the bad box. Otherwise it returns
    ''' the criteria text, which may be empty. Processar tells the two apart with Val, which gives 0
    ''' for any text starting with a letter.
    ''' </summary>
    Private Function RotinaBancaria_Verifica_DadosTela() As String
        ' And binds tighter than Or, so this fails when exactly one of the two values is filled
        ' in. For example, Min 5 and Max 0 is rejected, while both 0 or both non-zero pass.
        If Not (Val(MaxCodeBox.Text) = 0) And Val(MinCodeBox.Text) = 0 Or Val(MaxCodeBox.Text) = 0 And Not (Val(MinCodeBox.Text) = 0) Then
            Call NORRARA.Geral.MsgBox("Impossível gerar SolriFen se uma das percentagens está faltando.", MsgBoxStyle.Exclamation, String.Empty)
            RotinaBancaria_Verifica_DadosTela = "-1"
            Call NORRARA.Visual.Forms.Foco(MinCodeBox, True, True)
        ElseIf Not Val(FirstCodeBox.Text) = 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste("TB_BANCO_CADASTRO", "CRITERIO_ID" & CStr(Val(FirstCodeBox.Text)), True, "MSG") Then
            Call NORRARA.Geral.MsgBox("Banco inválido", MsgBoxStyle.Exclamation, String.Empty)
            RotinaBancaria_Verifica_DadosTela = "-1"
            Call NORRARA.Visual.Forms.Foco(FirstCodeBox, True, True)
        ElseIf Not Val(LastCodeBox.Text) = 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste("TB_ESPECIE_CADASTRO", "CRITERIO_ID" & CStr(Val(LastCodeBox.Text)), True, "MSG") Then
            Call NORRARA.Geral.MsgBox("Espécie inválida", MsgBoxStyle.Exclamation, String.Empty)
            RotinaBancaria_Verifica_DadosTela = "-1"
            Call NORRARA.Visual.Forms.Foco(LastCodeBox, True, True)
        Else
            ' Each non-zero filter adds its marker and value directly after the previous one, with
            ' no separator. For example, species 4 and bank 2 give
            ' "CAMPO_DM_ESPECIE4CLNBANCO_DM2".
            Dim SCriterios As String = String.Empty
            If Not Val(LastCodeBox.Text) = 0 Then
                SCriterios = SCriterios & "CAMPO_DM_ESPECIE" & CStr(Val(LastCodeBox.Text))
            End If
            If Not Val(FirstCodeBox.Text) = 0 Then
                SCriterios = SCriterios & "CLNBANCO_DM" & CStr(Val(FirstCodeBox.Text))
            End If
            If Not Val(MinCodeBox.Text) = 0 Then
                SCriterios = SCriterios & "CLNVALOR_DM" & CStr(Val(MinCodeBox.Text))
            End If
            If Not Val(MaxCodeBox.Text) = 0 Then
                SCriterios = SCriterios & "CLNMULTA_DM" & CStr(Val(MaxCodeBox.Text))
            End If
            ' Index 0 is the only entry Initialize adds to TypeCombo.
            If TypeCombo.SelectedIndex = 0 Then
                SCriterios = SCriterios & "CLNTIPOCALCULO_DM"
            End If
            RotinaBancaria_Verifica_DadosTela = SCriterios
        End If
    End Function
    Private Function RotinaBancaria_DMPorEspecie(ByVal pFiltroQuery As String, ByVal pBPeriodoSolriFen As Boolean, ByVal pDtDataInicio As Date, ByVal pDTDataFim As Date, ByVal pCBRecriarLinhas As Boolean) As Boolean
        Dim rdBusca_Especies As NORRARA.Dados.Recordset = Nothing
        Dim rdBusca_SolriFen As NORRARA.Dados.Recordset = Nothing

        Dim SDMs As String
        Dim BIncluir As Boolean
        Dim Variaveis As String

        ' Stays False when the group query returns no rows or fails. Once the loop runs it becomes
        ' True, whatever each call to RotinaBancaria_Executar returns.
        RotinaBancaria_DMPorEspecie = False

        ' The group query joins today's date, day, month and year with the user's criteria, which
        ' go in after SQL_SOLRIFEN_08.
        Variaveis = "SQL_SOLRIFEN_01" & AppSession.GetDatabase().CDataDB(Today.ToString(), True) &
            "SQL_SOLRIFEN_02" & CStr(Today.Day) &
            "SQL_SOLRIFEN_03" & CStr(Today.Day) &
            "SQL_SOLRIFEN_04" & AppSession.GetDatabase().CDataDB(Today.ToString(), True) &
            "SQL_SOLRIFEN_05" & AppSession.GetDatabase().CDataDB() &
            "SQL_SOLRIFEN_06" & CStr(Month(Today)) &
            "SQL_SOLRIFEN_07" & CStr(Year(Today)) &
            "SQL_SOLRIFEN_08" & pFiltroQuery & "SQL_SOLRIFEN_09"

        ' TBExecutaSql returns a row count, and zero or a negative result both take the no-data
        ' branch.
        If AppSession.GetDatabase().TBExecutaSql(Variaveis, rdBusca_Especies, String.Empty, False, String.Empty, False) <= 0 Then
            Call NORRARA.Geral.MsgBox("Nenhum Tipo de Zebu processado.", MsgBoxStyle.Exclamation, String.Empty)
        Else
            ' The outer progress bar counts groups; Show2 and Update2 drive the inner bar for each
            ' group's items.
            Call AppSession.ProgressPopup.Show(rdBusca_Especies.RecordCount, String.Empty, String.Empty, True, True)
            While Not rdBusca_Especies.EOF
                ' SDMs gathers the ids picked for the current group, so it is cleared for each new
                ' group.
                SDMs = String.Empty
                ' The item query reuses the group row's bank, attribute, calculation-type and flag
                ' columns, together with today's date parts and the same user criteria.
                If AppSession.GetDatabase().TBExecutaSql("SQL_PARC_01" & AppSession.GetDatabase().MontaCriteriosSql(
                        "CLNBANCO_DM" & CStr(Val(rdBusca_Especies.Value("CLNID_SOLRIFEN"))) &
                        "SQL_PARC_02" & CStr(Val(rdBusca_Especies.Value("TB_ATT_ID"))) &
                        "SQL_PARC_03" & CStr(Val(rdBusca_Especies.Value("CLNTIPOCALCULODM"))) &
                        "SQL_PARC_04" & CStr(Val(rdBusca_Especies.Value("CLNTIPOCALCULO_DM"))) &
                        "SQL_PARC_05" & CStr(Val(rdBusca_Especies.Value("CLNCALCULO_FLAG"))) &
                        "SQL_PARC_06" & AppSession.GetDatabase().CDataDB(Today.ToString(), True) &
                        "SQL_PARC_07" & CStr(Today.Day) &
                        "SQL_PARC_08" & CStr(Today.Day) &
                        "SQL_PARC_09" & AppSession.GetDatabase().CDataDB(Today.ToString(), True) &
                        "SQL_SOLRIFEN_05" & AppSession.GetDatabase().CDataDB() &
                        "SQL_PARC_10" & CStr(Month(Today)) &
                        "SQL_PARC_11" & CStr(Year(Today)) &
                        "SQL_SOLRIFEN_08" & pFiltroQuery, True) & "SQL_PARC_12", rdBusca_SolriFen, String.Empty, False, String.Empty, False) > 0 Then
                    Call AppSession.ProgressPopup.Show2(rdBusca_SolriFen.RecordCount, String.Empty)
                    While Not rdBusca_SolriFen.EOF
                        BIncluir = False
                        ' An item whose final date is on or before 1/1/1753 is never included. If
                        ' its last-processing date is that early, it is included without the
                        ' periodicity test.
                        If rdBusca_SolriFen.ValueDate("CAMPO_DM_DATA_FINAL") <= #1/1/1753# Then
                            BIncluir = False
                        ElseIf rdBusca_SolriFen.ValueDate("CAMPO_DM_ULTIMO_PROCESSAMENTO") <= #1/1/1753# Then
                            BIncluir = True
                        ElseIf Math.Abs(DateDiff(DateInterval.Month, rdBusca_SolriFen.ValueDate("CAMPO_DM_ULTIMO_PROCESSAMENTO"), Today)) Mod Val(rdBusca_SolriFen.Value("CAMPO_DM_PERIODICIDADE")) = 0 Then
                            BIncluir = True
                        End If
                        If BIncluir Then
                            ' Ids are joined with "SPV", each with "SQL_ID_PREFIXO" in front. For
                            ' example, items 5 and 9 give "SQL_ID_PREFIXO5SPVSQL_ID_PREFIXO9",
                            ' which becomes the filter for RotinaBancaria_Executar.
                            SDMs = SDMs & If(SDMs = String.Empty, String.Empty, "SPV") & "SQL_ID_PREFIXO" & CStr(Val(rdBusca_SolriFen.Value("CLNID_SOLRIFEN_ITEM")))
                        End If
                        Call AppSession.ProgressPopup.Update2(-1, False, String.Empty)
                        rdBusca_SolriFen.MoveNext()
                        ' DoEvents lets the progress popup repaint during long loops while the
                        ' form is disabled.
                        Application.DoEvents()
                    End While
                    If Trim(SDMs) <> String.Empty AndAlso TypeCombo.SelectedIndex = 0 Then
                        ' The Boolean result is ignored, so a failed group does not stop the
                        ' remaining groups.
                        Call RotinaBancaria_Executar(SDMs, pBPeriodoSolriFen, pDtDataInicio, pDTDataFim, pCBRecriarLinhas)
                    End If
                    rdBusca_SolriFen = Nothing
                End If
                Call AppSession.ProgressPopup.Update(-1, String.Empty, False)
                rdBusca_Especies.MoveNext()
                Application.DoEvents()
            End While
            RotinaBancaria_DMPorEspecie = True
            rdBusca_Especies = Nothing
        End If
    End Function
    Private Function RotinaBancaria_Executar(ByVal pFiltroQuery As String, ByVal pBPeriodoSolriFen As Boolean, ByVal pDtDataInicio As Date, ByVal pDTDataFim As Date, ByVal pCBRecriarLinhas As Boolean) As Boolean
        ' Any runtime error, including the one raised after a failed first query, jumps to L1 with
        ' the result still False.
        On Error GoTo L1
        Dim rdSolriFen As NORRARA.Dados.Recordset = Nothing
        Dim rdAux As NORRARA.Dados.Recordset = Nothing
        RotinaBancaria_Executar = False
        Dim Variaveis As String
        Dim STab As String
        Dim SValoresPorEspecie As String
        Dim SCalculadoraDM As SearchForm4
        Dim BPermitirTipoCalculo As Boolean
        Dim NIdDM As Integer
        Dim NInd As Short

        ' A result of zero rows does not raise. Only a negative result does.
        If AppSession.GetDatabase().TBExecutaSql("SQL_EXEC_01" & pFiltroQuery & "SQL_EXEC_02", rdSolriFen, String.Empty, True, String.Empty, False) < 0 Then
            Err.Raise(-999, "Demonstrativo de Mora", "MSG_ERRO_LEITURA")
            Exit Function
        End If
        BPermitirTipoCalculo = Val(AppSession.Session.FieldValues.ReadValue("PARAM_GRUPO", "PARAM_TIPO_CALCULO")) = 1
        ' The calculator form stays hidden and is driven in code. Initialize and LoadNextCode run
        ' before LoadRecordById fills it from the first row's TB_ATT_ID.
        SCalculadoraDM = New SearchForm4()
        SCalculadoraDM.Visible = False
        SCalculadoraDM.Initialize(False)
        SCalculadoraDM.ShowDetails = IBPgtoPrioridade_Geral
        SCalculadoraDM.LoadNextCode(True)
        SCalculadoraDM.LoadRecordById(CInt(Val(rdSolriFen.Value("TB_ATT_ID"))), True, False)
        NIdDM = CInt(Val(rdSolriFen.Value("CLNID_SOLRIFEN")))
        ' The group id is written into the notes box, and the same id is used later in the period
        ' queries.
        SCalculadoraDM.NotesTextBox.Text = CStr(NIdDM)
        With SCalculadoraDM
            .CBTipoCalculo.Enabled = False
            ' A non-zero CLNTIPOCALCULO_DM picks the combo item whose item data matches it, and
            ' the selection stays as it was if none matches. Otherwise CLNTIPOCALCULODM is looked
            ' up among the combo items.
            If Not Val(rdSolriFen.Value("CLNTIPOCALCULO_DM")) = 0 Then
                For NInd = 0 To .CBTipoCalculo.Items.Count - 1
                    Dim SData As String = NORRARA.Visual.Forms.ItemData(.CBTipoCalculo, NInd)
                    If Val(SData) = Val(rdSolriFen.Value("CLNTIPOCALCULO_DM")) Then
                        .CBTipoCalculo.SelectedIndex = NInd
                        Exit For
                    End If
                Next NInd
            Else
                .CBTipoCalculo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(.CBTipoCalculo, CStr(Val(rdSolriFen.Value("CLNTIPOCALCULODM"))), True, True, -1)
            End If
            .CBTipoCalculo.Enabled = True
        End With
        SCalculadoraDM.ExactMatchBox.Checked = Val(rdSolriFen.Value("CLNCALCULO_FLAG")) = 1
        SValoresPorEspecie = String.Empty
        ' A fresh list is made for each group, so items from an earlier group never carry over.
        SCalculadoraDM.PendingItems = Nothing
        SCalculadoraDM.PendingItems = New List(Of String)
        Do While Not rdSolriFen.EOF
            ' Every row adds its item id. Descriptions are collected, joined with "SEP_ESPECIES",
            ' only when the PARAM_TIPO_CALCULO parameter equals 1.
            SCalculadoraDM.PendingItems.Add(CStr(rdSolriFen.ValueInteger("CLNID_SOLRIFEN_ITEM")))
            If BPermitirTipoCalculo Then
                SValoresPorEspecie = SValoresPorEspecie & If(SValoresPorEspecie = String.Empty, String.Empty, "SEP_ESPECIES") & AppSession.GetDatabase().TBLerCampoTabela("CAMPO_DESCRICAO", "TB_ESPECIE_DM", "CRITERIO_ID2" & CStr(Val(CStr(Val(rdSolriFen.Value("CLNID_SOLRIFEN_ITEM"))))), False)
            End If
            rdSolriFen.MoveNext()
        Loop
        SValoresPorEspecie = Trim(SValoresPorEspecie)
        rdSolriFen = Nothing
        ' pBPeriodoSolriFen comes from ByPeriodCheck and pCBRecriarLinhas from PeriodCheck. With
        ' both set, the query uses the chosen start and end dates. With only the first set, it
        ' uses today, and with neither, a query without the group id or dates is used.
        If pBPeriodoSolriFen Then
            Variaveis = "SQL_EXEC_03" & pFiltroQuery & "SQL_EXEC_04" & CStr(NIdDM) &
                If(pCBRecriarLinhas,
                   "SQL_EXEC_05" & AppSession.GetDatabase().CDataDB(CStr(pDtDataInicio), True) & "SQL_EXEC_06" & AppSession.GetDatabase().CDataDB(CStr(pDTDataFim), True),
                   "SQL_EXEC_06" & AppSession.GetDatabase().CDataDB(Today.ToString(), True)) &
                "SQL_EXEC_07"
        Else
            Variaveis = "SQL_EXEC_08" & pFiltroQuery & "SQL_EXEC_09"
        End If
        If AppSession.GetDatabase().TBExecutaSql(Variaveis, rdSolriFen, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not rdSolriFen.EOF
                STab = String.Empty
                ' And evaluates both sides. The extra query runs only in period mode for rows
                ' whose CAMPO_DOCS_IMPRESSOS equals 1. It uses the same date rule as the main
                ' period query.
                If pBPeriodoSolriFen And Val(rdSolriFen.Value("CAMPO_DOCS_IMPRESSOS")) = 1 Then
                    If AppSession.GetDatabase().TBExecutaSql("SQL_EXEC_10" & rdSolriFen.Value("CAMPO_ATT") & "SQL_EXEC_11" & "SQL_EXEC_12" & NIdDM &
                            If(pCBRecriarLinhas,
                               "SQL_EXEC_05" & AppSession.GetDatabase().CDataDB(CStr(pDtDataInicio), True) & "SQL_EXEC_06" & AppSession.GetDatabase().CDataDB(CStr(pDTDataFim), True),
                               "SQL_EXEC_06" & AppSession.GetDatabase().CDataDB(Today.ToString(), True)) &
                            "SQL_EXEC_13" & "SQL_EXEC_14", rdAux, String.Empty, True, String.Empty, False) > 0 Then
                        Do While Not rdAux.EOF
                            ' Builds pairs of item id and CLNID_MULTA joined with "SEP_LISTA". For
                            ' example, (12, 3) and (15, 7) give "12 - 3SEP_LISTA15 - 7".
                            STab = STab & If(STab = String.Empty, String.Empty, "SEP_LISTA") & CStr(Val(rdAux.Value("CLNID_SOLRIFEN_ITEM"))) & " - " & CStr(Val(rdAux.Value("CLNID_MULTA")))
                            rdAux.MoveNext()
                        Loop
                    End If
                    rdAux = Nothing
                End If
                ' The value and fine are formatted as report cells and then parsed back to numbers
                ' before being passed on with STab.
                SCalculadoraDM.RecalculateDocument(CStr(rdSolriFen.Value("CAMPO_ATT")),
                    NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(rdSolriFen.Value("CLNVALOR_DM")), String.Empty, True), NORRARA.Numeros.TiposNumerosValEx.Padrao),
                    STab,
                    NORRARA.Numeros.ValEx(ReportHelper.FormatQuantityCell(CStr(rdSolriFen.Value("CLNMULTA_DM")), String.Empty, True), NORRARA.Numeros.TiposNumerosValEx.Padrao))
                rdSolriFen.MoveNext()
            Loop
        End If
        rdSolriFen = Nothing
        ' The collected descriptions are added to the calculator's name and title before totals
        ' are recalculated.
        SCalculadoraDM.NameTextBox.Text = Trim(SCalculadoraDM.NameTextBox.Text & "SEP_LISTA" & SValoresPorEspecie)
        SCalculadoraDM.Title = SValoresPorEspecie
        SCalculadoraDM.RecalculateTotals(True)
        Application.DoEvents()
        ' ShowHistory is cleared first, so the result below is True only if processing sets it
        ' again.
        SCalculadoraDM.ShowHistory = False
        SCalculadoraDM.ProcessButton_Click(Nothing, Nothing)
        RotinaBancaria_Executar = SCalculadoraDM.ShowHistory
        ' The amount is read from VisualTextBox20 after processing and added to the total that
        ' Processar writes to the log.
        DBValor_Total_SOLRIFEN_Gerado = DBValor_Total_SOLRIFEN_Gerado + NORRARA.Numeros.ValEx(SCalculadoraDM.VisualTextBox20.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)
        Call SCalculadoraDM.Close()
        SCalculadoraDM = Nothing
        ' Writes a separator to the log that Processar opened under AppSession.RetryCount, so this
        ' method must run only while that file is open.
        PrintLine(AppSession.RetryCount, New String("-"c, 134))
        ' Exit Function keeps the success path from falling into the error handler below.
        Exit Function
L1:
        ' The hidden calculator is closed on error too, so it is not left open after a failure.
        Call NORRARA.Geral.ExibeErros(Err.GetException(), "DM_EXECUTAR")
        If SCalculadoraDM IsNot Nothing Then
            Call SCalculadoraDM.Close()
        End If
        SCalculadoraDM = Nothing
    End Function
#End Region

#Region "Rotinas de Controle de Botões e Ações"
    Private Sub Processar()
        Dim BCalculou As Boolean = False
        Dim SCriterios As String = RotinaBancaria_Verifica_DadosTela()
        If Val(SCriterios) <> -1 Then
            ' Confirmation is asked only when neither period mode nor ReportAllButton is in use.
            If ByPeriodCheck.Checked OrElse IBPgtoPrioridade_Geral OrElse NORRARA.Geral.MsgBox_Pergunta("MSGEXCLUIRTODOSDMS", MsgBoxStyle.OkOnly, String.Empty) Then
                Me.Enabled = False
                Call NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
                ' The file number is kept in AppSession.RetryCount so RotinaBancaria_Executar can
                ' write to the same log.
                AppSession.RetryCount = FreeFile()
                ' OpenMode.Output starts a new DMProcessado file in the desktop folder on each
                ' run.
                Call FileOpen(AppSession.RetryCount, NORRARA.Arquivos.RetornaPastaDesktop() & "DMProcessado", OpenMode.Output)
                If IBPgtoPrioridade_Geral Then
                    Call PrintLine(AppSession.RetryCount, "CPROCESSANDO_SOLRIFEN")
                End If
                Call PrintLine(AppSession.RetryCount, "CPROCESSADO_DM_HISTORICO")
                Call PrintLine(AppSession.RetryCount, "PROCESSADO_DM_CABECALHO_01" & Now)
                Call PrintLine(AppSession.RetryCount, "PROCESSADO_DM_CABECALHO_02" & TypeCombo.Text)
                Call PrintLine(AppSession.RetryCount, "PROCESSADO_DM_CABECALHO_BANCO" & If(Val(FirstCodeBox.Text) <= 0, "TXT_TODOS", FirstCodeBox.Text))
                If Val(MinCodeBox.Text) > 0 Then
                    Call PrintLine(AppSession.RetryCount, "PROCESSADO_DM_CABECALHO_ESPECIE_01" & CStr(Val(MinCodeBox.Text)))
                End If
                If Val(MaxCodeBox.Text) > 0 Then
                    Call PrintLine(AppSession.RetryCount, "PROCESSADOV" & CStr(Val(MaxCodeBox.Text)))
                End If
                Call PrintLine(AppSession.RetryCount, "PROCESSADO_DM_CABECALHO_ESPECIE" & If(Val(LastCodeBox.Text) <= 0, "TXT_TODOS", LastCodeBox.Text))
                Call PrintLine(AppSession.RetryCount, "PROCESSADO_DM_CABECALHO_RECRIAR" & If(ByPeriodCheck.Checked, "TXT_PROCESSANDO_DM_RECRIAR_01", "TXT_PROCESSANDO_DM_RECRIAR_02"))
                If PeriodCheck.Checked And ByPeriodCheck.Checked Then
                    Call PrintLine(AppSession.RetryCount, "PROCESSADO_DM_CABECALHO_PERIODO_DATAS" & NORRARA.Formatacao.Formata_Data(StartDatePicker.Value, NORRARA.Formatacao.FormatoDatas.DiaMesAno) & " a " & NORRARA.Formatacao.Formata_Data(EndDatePicker.Value, NORRARA.Formatacao.FormatoDatas.DiaMesAno))
                End If
                Call PrintLine(AppSession.RetryCount, New String("="c, 134))
                Call PrintLine(AppSession.RetryCount, "PROCESSADO_DM_SOLRIFEN_ESPECIE_TITULO")
                Call PrintLine(AppSession.RetryCount, New String("-"c, 134))
                ' IsInitialized is True only while the batch runs and is set back to False once it
                ' finishes.
                AppSession.IsInitialized = True
                DBValor_Total_SOLRIFEN_Gerado = 0
                ' ByPeriodCheck selects period mode and PeriodCheck selects the explicit date
                ' range, matching the parameters of RotinaBancaria_DMPorEspecie.
                BCalculou = RotinaBancaria_DMPorEspecie(SCriterios, ByPeriodCheck.Checked, StartDatePicker.Value, EndDatePicker.Value, PeriodCheck.Checked)
                Call PrintLine(AppSession.RetryCount, If(IBPgtoPrioridade_Geral, "PROCESSADO_DM_CABECALHO_TOTAL", String.Empty) & "PROCESSADO_DM_CABECALHO_TOTAL_MSG" & ReportHelper.FormatTwoDecimals(CStr(DBValor_Total_SOLRIFEN_Gerado), String.Empty))
                Call PrintLine(AppSession.RetryCount, New String("-"c, 134))
                Call PrintLine(AppSession.RetryCount, "CFINALIZADO_DM")
                ' The file is closed before the message and before ExecutarCMD opens it.
                Call FileClose(AppSession.RetryCount)
                Call Application.DoEvents()
                ' The log is opened only when at least one group was found.
                If BCalculou = True Then
                    Call NORRARA.Geral.MsgBox("PROCESSADO_DM_MSG", MsgBoxStyle.Information, String.Empty)
                    Call NORRARA.Geral.ExecutarCMD(NORRARA.Arquivos.RetornaPastaDesktop() & "DMProcessado", String.Empty, False, True)
                End If
                Call Application.DoEvents()
                AppSession.IsInitialized = False
                Call AppSession.ProgressPopup.Hide(True)
                Me.Enabled = True
                Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            End If
        End If
    End Sub
    Private Sub ReportAllButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReportAllButton.Click
        ' The flag is set only for this call and restored afterwards, so ReportButton and later
        ' runs see False.
        IBPgtoPrioridade_Geral = True
        Call Processar()
        IBPgtoPrioridade_Geral = False
    End Sub
    Private Sub FirstLookupButton_Click(sender As System.Object, e As System.EventArgs) Handles FirstLookupButton.Click
        Call FormStateHelpers.ShowLookupDialog("TB_BANCO", FirstCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub LastLookupButton_Click(sender As System.Object, e As System.EventArgs) Handles LastLookupButton.Click
        Call FormStateHelpers.ShowLookupDialog("TB_ESPECIE", LastCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub ReportButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReportButton.Click
        IBPgtoPrioridade_Geral = False
        Call Processar()
    End Sub
#End Region

#Region "Rotinas de Controle de Teclas de Atalho"
#End Region

    Private Sub PeriodCheck_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PeriodCheck.CheckedChanged
        If PeriodCheck.Checked Then
            DateRangeLabel.Visible = True
            StartDatePicker.Visible = True
            EndDatePicker.Visible = True
        Else
            DateRangeLabel.Visible = False
            StartDatePicker.Visible = False
            EndDatePicker.Visible = False
        End If
    End Sub
    Private Sub ByPeriodCheck_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ByPeriodCheck.CheckedChanged
        If ByPeriodCheck.Checked Then
            PeriodCheck.Visible = True
        Else
            PeriodCheck.Visible = False
            ' Unchecking ByPeriodCheck also clears PeriodCheck, so the date range applies only in
            ' period mode.
            PeriodCheck.Checked = False
        End If
        ' Called explicitly because setting Checked to its current value raises no CheckedChanged,
        ' and the date pickers must still follow the new state.
        Call PeriodCheck_CheckedChanged(PeriodCheck, New System.EventArgs())
    End Sub
End Class
