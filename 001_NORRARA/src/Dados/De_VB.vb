Namespace Dados
    Public Enum ModosComandosSql
        SQL
        CRUD
        TABELAS
        DB
    End Enum

    Public Enum TiposComandosSql
        Outros
        [Select]
        Insert
        Update
        Delete
    End Enum

    ''' <summary>
    ''' Access is 0 and SqlServer takes 1 implicitly; 2 is unused, so SqLite stays 3.
    ''' </summary>
    Public Enum TiposDB
        Nenhum = -1
        Access = 0
        SqlServer
        SqLite = 3
        MySql = 4
        Oracle = 5
        WebDb = 6
        PostgreSQL = 7
        Firebird = 8
        ' Valor padrão (base em arquivo), nome usado por 002.
        [Default] = Access
        ' Name 004 uses for a local Access file (added for 004).
        Local_MDB = Access
        ' Name 004's SettingsForm uses for SQL Server.
        MSSQLServer = SqlServer
    End Enum

    ''' <summary>
    ''' Same members and values as TiposDB (the name the table catalogues and InfoBaseDados use), plus the
    ''' other spellings those callers use for the same servers.
    ''' </summary>
    Public Enum TiposBaseDados
        Nenhum = -1
        Access = 0
        SqlServer
        SqLite = 3
        MySql = 4
        Oracle = 5
        WebDb = 6
        PostgreSQL = 7
        Firebird = 8
        MSAccess = Access
        MSSQLServer = SqlServer
        Postgres = PostgreSQL
        Firebird_FB = Firebird
        ' Base em arquivo (nome usado por 005).
        Ficheiro = Access
        ' Names used by 006_My (RepVendas).
        SQLiteEncrypted = SqLite
        Local = Access
    End Enum

    ''' <summary>
    ''' Values are explicit and non-contiguous, e.g. dbText = 10, dbMemo = 12, so new members must
    ''' not reuse a gap by accident.
    ''' </summary>
    Public Enum TiposDadosDB
        dbUndefined = 0
        dbByte = 1
        dbInteger = 4
        dbDouble = 7
        dbDate = 8
        dbText = 10
        dbObject = 11
        dbMemo = 12
        dbAutoIncrement = 13
        dbLong = dbInteger
        dbBoolean = dbInteger
        ' Nomes usados por 002.
        Inteiro = dbInteger
        BigInt = dbLong
        Bin = dbObject
        Txt = dbText
        Data = dbDate
        ' Names 004 uses (added for 004).
        tInteger = dbInteger
        tFloat = dbDouble
        tMoney = dbDouble
        tDate = dbDate
        tDateTime = dbDate
        ' Field-type names 004's report engine compares Recordset.FieldType with (added for 004).
        wsfCurrency = dbDouble
        wsfDouble = dbDouble
        wsfNumeric = dbDouble
        wsfDate = dbDate
        wsfChar = dbText
        wsfVarChar = dbText
        wsfBoolean = dbBoolean
        DSImage = dbObject
    End Enum

    Public Enum TiposLog
        Gravar
        Excluir
        Outros
        Backup
        Seguranca
        Config
        ' Name 004 uses (added for 004).
        InsercaoRegistro = Gravar
        ' Names 004's finance files use.
        Informacao = Outros
        Complemento = Outros
        ' Names 004's stock screens use.
        Alteracao = Gravar
        ' Name 004's record editors use.
        Adicao = Gravar
        ' Names 004's record screens use.
        Gravacao = Gravar
        Sistema = Outros
        ' Name 004's SettingsForm uses.
        Diversos = Outros
    End Enum

    Public Enum TiposMov
        Primeiro
        Anterior
        Proximo
        Ultimo
        ' Names 004 uses (added for 004).
        bteGComMovPrimeiroRegistro = Primeiro
        bteGComMovRegistroAnterior = Anterior
        bteGComMovProximoRegistro = Proximo
        bteGComMovUltimoRegistro = Ultimo
        ' Names 004's finance screens use.
        mvPrimeiro = Primeiro
        mvAnterior = Anterior
        mvProximo = Proximo
        mvUltimo = Ultimo
        ' Names 004 uses (CertificadoFundoForm).
        First = Primeiro
        Previous = Anterior
        [Next] = Proximo
        Last = Ultimo
        ' Names 004's stock screens use: navigation, and the kinds of a stock movement.
        PrimeiroReg = Primeiro
        eMovPrimeiro = Primeiro
        eMovAnterior = Anterior
        eMovProximo = Proximo
        UltimoReg = Ultimo
        eMovUltimo = Ultimo
        [Último] = Ultimo
        EhInclusao = 4
        EhAlteracao = 5
        EhExclusao = 6
        EhInativacao = 7
        MovEntrada = 8
        MovSaida = 9
        MovTrfEnv = 10
        MovTrfRec = 11
        ' Names 004's record editors use for the same four moves.
        VaiPrimeiro = Primeiro
        tmPrimeiro = Primeiro
        tmFirst = Primeiro
        MovInicio = Primeiro
        Inicial = Primeiro
        VaiAnterior = Anterior
        tmAnterior = Anterior
        tmPrevious = Anterior
        MovAnterior = Anterior
        VaiProximo = Proximo
        tmProximo = Proximo
        tmNext = Proximo
        MovProximo = Proximo
        Próximo = Proximo
        VaiUltimo = Ultimo
        tmUltimo = Ultimo
        tmLast = Ultimo
        MovFim = Ultimo
        Final = Ultimo
        ' Kinds 004's record editors pass under this type: the edit states are the stock screens' Eh* kinds; the others get values of their own.
        movUp = 12
        movDown = 13
        enuDefault = 14
        enuInclusao = EhInclusao
        enuEdicao = EhAlteracao
        enuExclusao = EhExclusao
        ' Names 004 uses (PrintPreviewForm's page buttons).
        PrimeiroRegistro = Primeiro
        AnteriorRegistro = Anterior
        ProximoRegistro = Proximo
        UltimoRegistro = Ultimo
        ' Names 004's record screens use: navigation, and the movement kinds
        ' RecordMaintenanceForm3 registers (new values after the four moves).
        TipoPrimeiro = Primeiro
        TipoAnterior = Anterior
        TipoProximo = Proximo
        TipoUltimo = Ultimo
        Phrst = Primeiro
        Prvs = Anterior
        Nxt = Proximo
        Lst = Ultimo
        Inicio = Primeiro
        Fim = Ultimo
        ' RecordMaintenanceForm3's four navigation handlers (0-3, as ImportForm's RunMovement0-3) hand these to TBMovimenta.
        Entrada = Primeiro
        Saida = Anterior
        Transferencia = Proximo
        Devolucao = Ultimo
    End Enum
End Namespace

Namespace Impressao
    Public Structure PrinterInfo
        Dim DeviceName As String
        Dim Port As String
        Dim Name As String
    End Structure

    Public Enum enOrientacaoImpressora
        cdlAuto = 0
        cdlPortrait = 1
        cdlLandScape = 2
    End Enum

End Namespace

Namespace PDF
    Public Enum FontName
        Helvetica
        Courier
        Times
        Symbol
        Zapfdingbats
        ' There is no narrow face: the narrow name draws Helvetica.
        Narrow = Helvetica
        ' Arial is not one of the PDF base fonts: it draws Helvetica, its standard stand-in.
        Arial = Helvetica
    End Enum

    ''' <summary>
    ''' Sequential 0 to 4, not bit flags, so styles cannot be OR-combined; BoldItalic is its own
    ''' member.
    ''' </summary>
    Public Enum FontStyle
        Normal
        Italic
        Bold
        BoldItalic
        Underline
        Italico = Italic

    End Enum

    Public Structure FontVariant
        Dim Name As FontName
        Dim Style As FontStyle
        Dim Size As Single
    End Structure
End Namespace

Namespace Rede.Mail
    ''' <summary>
    ''' Holds two parallel sets of the same settings: the unprefixed fields and the Usuario_ ones.
    ''' </summary>
    Public Structure AcessoEmails
        Public SMTP As String
        Public Email As String
        Public Senha As String
        Public Porta As Integer
        Public LoginSMTP As String
        Public Usuario_SMTP As String
        Public Usuario_Email As String
        Public Usuario_Senha As String
        Public Usuario_Porta As Integer
        Public Usuario_LoginSMTP As String
    End Structure
End Namespace

Namespace Visual
    ''' <summary>
    ''' Nenhum is -1, so Texto through XLS take 0 to 3.
    ''' </summary>
    Public Enum ModosImpressao
        Nenhum = -1
        Texto
        HTML
        PDF
        XLS
        ' Page orientations 004 gives the print preview (added for 004).
        Portrait
        Landscape
        ' Layouts 004's finance reports ask for.
        Lista
        UmaTabelaPorPagina
        UmaTabelaPorPessoa
        ' Names 004's stock screens use (other versions' vocabulary; Cancelado = no mode chosen).
        Cancelado = Nenhum
        Manual = 9
        Automatico = 10
        Grafico = 11
        enNormal = 12
        enReceita = 13
        Tela = 14
        Imprimir = 15
        Visualizar = 16
        ' Names 004's record editors use: quick / dot-matrix printing is the text mode, graphic printing the HTML one.
        Rapida = Texto
        ImpMatricial = Texto
        ' Names 004's report screens use. PrintOptionsDialog answers Padrao (standard
        ' print), Visualizacao (preview), Duplex, Raw or Nenhum (cancelled); the screens compare the
        ' answer with Texto/HTML under these names: the printer copy is text, the preview is HTML.
        Duplex
        Raw
        ' Print modes 004's record editors name that match none above: values of their own.
        ImpTela
        ImpNewPage
        ImpMV
        ComCusto
        SemCusto
        ' Modes of 004's report engine that the code tells apart: values of their own.
        VisualizarExcel
        Direta
        Epson
        Eclipse_COM
        Documento
        Monitor
        Arquivo
        FolhaVertical
        Padrao = Texto
        Text = Texto
        Impressora = Texto
        vImpressora = Texto
        Normal = Texto
        Visualizacao = HTML
        Assinaturas = HTML
        Relatorio = HTML
        Excel = XLS
        ' Name 004's report screens use: the export to a spreadsheet (ReportForm4).
        Exportar = XLS
        Cancelada = Nenhum
        Cancelar = Nenhum
        mCancelar = Nenhum
        ImprimirCancelar = Nenhum
        ' Name 004's ReportForm3 compares with when the print-mode choice is cancelled.
        NaoImprimir = Nenhum
        Abortar = Nenhum
        Fechado = Nenhum
        Null = Nenhum
        nulo = Nenhum
        mipNada = Nenhum
        Todos = Nenhum
        ' Names of 004's report builders (ReportBuilder2): miTexto is the text preview (one piece
        ' passes it where another passes Padrao); VisualInstancia the other preview; the statement's layouts.
        miTexto = Texto
        VisualInstancia = HTML
        ImpressaoTexto = Texto
        ImpressaoFormatada = HTML
        ' Print modes 004's record editors name that match none above: values of their own, for the report helpers to tell apart.
        ' Names 004's record/consulta screens use: a cancelled choice (Nenhum), the page
        ' orientations, and the graphic (HTML) or text output. NaTela/NaImpressora/Imprimir: the
        ' screen is the HTML preview, the printer and "print" the text output (guess from the names).
        Cancel = Nenhum
        Concelado = Nenhum
        ModoCancelado = Nenhum
        ModoIndefinido = Nenhum
        NaoSelecionado = Nenhum
        Retrato = Portrait
        Paisagem = Landscape
        NaTela = HTML
        NaImpressora = Texto
    End Enum

    Public Enum SituacaoConsultas
        NaoTem = 0
        Desatualizada = 1
        Pronta = 2
        Processando = 3
        ' Names 004 uses (added for 004).
        Consultada = Pronta
        Consultando = Processando
        Ativa = 4
        Desativada = 5
        Suspensa = 6
        ' Names 004's stock screens use.
        NaoConsultado = NaoTem
        Pendente = Desatualizada
        Consultado = Pronta
        Atualizada = Pronta
        ' Names 004's query screens use: each screen sets its own first name on load
        ' (the value 1 where others write CType(1, ...)) and, after a grid query while it still
        ' holds that, its second name (the value 2). The names a screen sets when a report type
        ' changes the style are the third state.
        AconsultarOuFiltrar = Desatualizada
        ConsultaNaoOk = Desatualizada
        EventosIniciais = Desatualizada
        ExecutaEVisualiza = Desatualizada
        Fechada = Desatualizada
        Inicio = Desatualizada
        EstadoInicial = Desatualizada
        NaoExecutado = Desatualizada
        Atualizando = Desatualizada
        SimNao = Desatualizada
        Insatisfatoria = Desatualizada
        Limpar = Desatualizada
        ModeloModificado = Desatualizada
        NaoExecutada = Desatualizada
        NaoExecutou = Desatualizada
        NaoPesquisado = Desatualizada
        NaoProcessada = Desatualizada
        NaoRealizada = Desatualizada
        Nenhuma = Desatualizada
        Normal = Desatualizada
        NovaConsulta = Desatualizada
        OK = Desatualizada
        PorValidade = Desatualizada
        Processada = Desatualizada
        ST_CONSULTANAOOK = Desatualizada
        SemConsulta = Desatualizada
        SemValor = Desatualizada
        aSituacaoAlterada = Desatualizada
        elOK = Desatualizada
        protStropped = Desatualizada
        scNaoExecutada = Desatualizada
        ÚltimaDescarreg = Desatualizada
        AoSair = Pronta
        EstadoCarregado = Pronta
        ClienteExistente = Pronta
        Concluiu = Pronta
        ConsultadoSemDados = Pronta
        Consultar = Pronta
        Depois = Pronta
        Executada = Pronta
        ExecutadaComSucesso = Pronta
        Executado = Pronta
        ExecutarPesquisa = Pronta
        Gerada = Pronta
        LiberadaI = Pronta
        LimparEParametrizar = Pronta
        Nova = Pronta
        PodeImprimir = Pronta
        Realizada = Pronta
        ST_NAOCONSULTADA = Pronta
        Satisfatoria = Pronta
        SoExecuta = Pronta
        aPrimeiraConsulta = Pronta
        nenhum = Pronta
        protostropped = Pronta
        scExecutada = Pronta
        scOK = Pronta
        ConsultaOk = Pronta
        protFinanceiro = Processando
        OutrasConsultas = Processando
        NaoInformado = Processando
        NaoDisponivel = Processando
        NaoAplicavel = Processando
        SomaScalar = Processando
        ' Names 004's ReportForm3 uses: the style off / on when the report type changes
        ' (ApplyQueryStatusStyle's Desativada / Ativa), and its load / after-query pair.
        Desabilitada = Desativada
        Habilitada = Ativa
        JaListado = Desatualizada
        ListandoAgora = Pronta
        ' Names 004's consulta screens use. Each screen has its own pair: the state it
        ' sets while the criteria are new or changed (here Desatualizada) and the state after the
        ' query ran (Pronta); the screens only compare with the first of their pair.
        scInicial = Desatualizada
        NaoEfetuada = Desatualizada
        Efetuada = Pronta
        Inicializada = Desatualizada
        Carregada = Pronta
        Reconsultar = Desatualizada
        Aberta = Desatualizada
        Exibida = Pronta
        NaoSolicitada = Desatualizada
        Sucesso = Pronta
        nao_consultada = Desatualizada
        expirada = Pronta
        Iniciada = Desatualizada
        Finalizada = Pronta
        Invalida = Desatualizada
        EmProcesso = Desatualizada
        ConsultaProcessada = Desatualizada
        ComParametros = Desatualizada
        SemParametros = Pronta
        ListaNaoAtualizada = Desatualizada
        ListaAtualizada = Pronta
        Pesquisar = Desatualizada
        Parar = Pronta
        ConsultaIniciada = Desatualizada
        ConsultaValidada = Pronta
        Bloqueado = Desatualizada
        Desbloqueado = Pronta
        TodosCabecalhos = Desatualizada
        TodosItens = Pronta
        ' Names 004's ReportForm uses: the pair it sets when a report type changes (as
        ' Bloqueado/Desbloqueado), the state after a grid query, and the one it sets after printing
        ' from that state (the third state, as NaoAplicavel; no value shown).
        Bloqueada = Desatualizada
        Liberada = Pronta
        Executou_Select = Pronta
        Executou_Imprimiu = Processando
    End Enum

    ''' <summary>
    ''' Values run from Check = -3 to Livre = 9, all explicit.
    ''' </summary>
    Public Enum TiposDados
        Check = -3
        Combo = -2
        Bloqueado = -1
        Texto = 0
        Inteiros = 1
        Decimais = 2
        NumerosLetras = 3
        Datas = 4
        Horas = 5
        DescontoComposto = 6
        SequenciaNumeros = 7
        NumerosLetrasSomente = 8
        ' Texto livre devolvido sem Trim (InputDialog).
        Livre = 9
        ' Outros nomes com que as partes chamam os mesmos tipos.
        Caracter = Texto
        Caracteres = Texto
        Caractere = Texto
        Textos = Texto
        Textual = Texto
        TextoLivre = Texto
        [String] = Texto
        [Char] = Texto
        tdString = Texto
        tdTexto = Texto
        tdCaracter = Texto
        TipoString = Texto
        Geral = Texto
        ' Name 004's report screens use for key columns kept as text (ReportForm4).
        tdPreFixacao = Texto
        Padrao = Texto
        Inteiro = Inteiros
        NumeroInteiro = Inteiros
        NumInteiro = Inteiros
        Numerico_Inteiro = Inteiros
        NumerosIntegers = Inteiros
        ApenasInteiros = Inteiros
        ApenasNumerosPositivos = Inteiros
        Inteiro_Positivo = Inteiros
        SomenteNumeros = Inteiros
        Informa_Numeros = Inteiros
        TipoInteger = Inteiros
        tdInteiro = Inteiros
        mInt = Inteiros
        [Integer] = Inteiros
        [Short] = Inteiros
        Vr_Int = Inteiros
        Numerico_0 = Inteiros
        Numero = Inteiros
        Numeros = Inteiros
        Numerico = Decimais
        Numérico = Decimais
        Numericos = Decimais
        Valor = Decimais
        Moeda = Decimais
        Monetario = Decimais
        Dinheiro = Decimais
        [Decimal] = Decimais
        NumerosDecimais = Decimais
        Real = Decimais
        Percentual = Decimais
        Percentual2 = Decimais
        tdNumerico = Decimais
        tdNumeric = Decimais
        tdDecimal = Decimais
        tdCurrency = Decimais
        [Double] = Decimais
        TipoMoney = Decimais
        ValorReal = Decimais
        Numerico_2 = Decimais
        Flutuante = Decimais
        Alfanumerico = NumerosLetras
        AlphaNum = NumerosLetras
        Alfanumericos = NumerosLetras
        Data = Datas
        tdDate = Datas
        tdData = Datas
        Hora = Horas
        CheckBox = Check
        tdCheckBox = Check
        [Boolean] = Check
        Logico = Check
        TipoBool = Check
        Lista = Combo
        ' Names 004 uses (added for 004).
        dsBase = Texto
        BooleanNumerico = Check
        Perodo
        ' Names 004's finance screens use: a code column, a free column, a hidden one.
        tdCodigo = Texto
        Auto = Texto
        Hide = Bloqueado
        ' Names 004's stock screens use.
        Caracter2 = Texto
        CaractereTexto = Texto
        Memo = Texto
        Combo2 = Combo
        Alfa = NumerosLetras
        ValorMonetario = Decimais
        Decimal2E = Decimais
        DataHora = Datas
        Codigo = 11
        Maiusculas = 12
        eOracleNro = 13
        Coringa = 14
        MesAno = 15
        Automatico = 16
        ' Name 004's ConfigForm gives its code boxes (taken as text).
        CodigoAuxiliar = Texto
        ' Names 004's record editors use.
        IDProprio = Inteiros
        Numero_SemLateralEsquerda = Inteiros
        Inteiro64bits = Inteiros
        NumDecimal = Decimais
        Numeros2Decimal = Decimais
        Numerico3 = Decimais
        NumericoN = Decimais
        Alfanumerico_Caixa_Alta = NumerosLetras
        SeqAlfaNum = NumerosLetras
        LogicoX = Check
        Selecao = Combo
        Tx = Texto
        TextoEspecial = Texto
        Nenhum = Texto
        ' Names 004 uses for code boxes (RecordEditorForm6/10): whole numbers.
        tdOrdens = Inteiros
        Tipo = Inteiros
        ' Kinds 004's record editors name that match none above: values of their own.
        TipoFormula = 17
        Nota = 18
        ' Names 004's report screens use.
        Characters = Texto
        dbText = Texto
        tdPath = Texto
        tdSubPath = Texto
        FL_Inteiro = Inteiros
        TextoNumero_Inteiro = Inteiros
        tdNumero = Inteiros
        tpNumerico = Inteiros
        tpNumericoSemSeparacao = Inteiros
        tpNumero0a9 = Inteiros
        dbInteger = Inteiros
        dNumero01050 = Inteiros
        tpDecimal = Decimais
        dbDouble = Decimais
        Marcacao = Check
        Associado_CodigoOuNome = NumerosLetras
        ' Name 004's ReportForm3 gives its reference box (a code quoted as text).
        ListaValida = Texto
        ' Names 004's ReportGridForm2 uses: a value/quantity column (decimals), whole
        ' numbers, and a code box for a general search (code or name, as Associado_CodigoOuNome).
        VlrQtd = Decimais
        NumericoInteiros = Inteiros
        Parametro_BuscaGeral = NumerosLetras
        Natureza_CodigoOuNome = NumerosLetras
        ' Names 004's record/consulta screens use.
        TextBox = Texto
        TextBoxAuto = Texto
        TextoSemAcentos = Texto
        Enderecamento = Texto
        Pesquisa = Texto
        Lookup = Texto
        Todos = Texto
        StringNumeros = SequenciaNumeros
        Numeros_ComDigitos = SequenciaNumeros
        Numeros_SemDigitos = Inteiros
        Numerica = Decimais
        Numerico_Decimal8_2 = Decimais
        Valor1 = Decimais
        Preco = Decimais
        Quantidade = Decimais
        Ponto = Decimais
        Intervalo01 = Decimais
        DataEx1_60 = Datas
        TextoSimNao = Check
        EscondidoNum = Bloqueado
        OculParOrdem = Bloqueado
        ' Names 004's ReportForm uses: any value (the free type); a CPF box (a value of its own).
        [Variant] = Livre
        Cpf = 19
    End Enum

    Public Enum TiposSaida
        Tela
        Impressora
        ' Outputs 004 uses (added for 004).
        PDF
        Excel
        ' Name 004's finance screens use: the output shown on screen.
        Visualizar = Tela
        ' No output chosen (004's CertificadoFundoForm resets the mode to it).
        Nenhuma
        ' Names 004's stock screens use.
        Video = Tela
        SaidaTela = Tela
        ' Name 004's report screens use: printed output.
        Impresso = Impressora
        Preview = Tela
        enParaImpressora = Impressora
        Planilha = Excel
        Imprimir = Impressora
        Impressao = Impressora
        Impres = Impressora
        enParaArquivo = 4
        SaidaFormulario = 5
        Grade = 6
        Indefinido = 7
        ' Name 004's ConfigForm gives the output of its report (taken as the screen).
        maizena = Tela
        ' Names 004's record editors use.
        vazio = Nenhuma
        ' Outputs 004's record editors name that match none above: values of their own.
        WordDoc = 8
        Disp = 9
        telaTotem = 10
        ' Names 004's report screens use: printing now or to the printer, on screen or preview, and
        ' the reset after printing (the field's first value).
        Imediato = Impressora
        Nenhum = Tela
        ' Names 004's record screens use: straight to the printer, and the two output
        ' modes QuickSave switches between (the program's own video output, the legacy default).
        Direto = Impressora
        SistemaQUADATROVideo
        SistemasLegado
    End Enum

    Public Enum enCalendarView
        CalView_Compact = 0
        CalView_Reduced = 1
        CalView_Normal = 2
        ' Name 004 uses (CalendarReportForm).
        Normal = CalView_Normal
    End Enum
End Namespace

Namespace Visual.Chart

    Public Enum enChartType
        ChartLines
        ChartBars
        ChartPie
        ChartBarsHorizontal
        ChartCombinedBars
        ChartCombinedBarsHorizontal
        ' Name 004 uses (ReportFilterForm4).
        Linha = ChartLines
    End Enum

End Namespace
