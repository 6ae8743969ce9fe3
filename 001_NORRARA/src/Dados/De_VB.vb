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
    End Enum

    Public Enum TiposLog
        Gravar
        Excluir
        Outros
        Backup
        Seguranca
        Config
    End Enum

    Public Enum TiposMov
        Primeiro
        Anterior
        Proximo
        Ultimo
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
    End Enum

    Public Enum SituacaoConsultas
        NaoTem = 0
        Desatualizada = 1
        Pronta = 2
        Processando = 3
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
    End Enum

    Public Enum TiposSaida
        Tela
        Impressora
    End Enum

    Public Enum enCalendarView
        CalView_Compact = 0
        CalView_Reduced = 1
        CalView_Normal = 2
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
    End Enum

End Namespace
