''' <summary>
''' Tipos, constantes e auxiliares do perfil de backup que os chamadores de ConfigManager usam.
''' </summary>
Partial Public NotInheritable Class ConfigManager

    ' Partes do nome do arquivo de backup (BuildReportHeader) e da máscara das cópias antigas
    ' (BuildTitle): "*" & Nome & "'" & Número & "'*" casa com ...Nome'Número'...
    Public Const Const_Arq_ComSenha As String = "ComSenha"
    Public Const Const_Arq_SemSenha As String = "SemSenha"
    Public Const Const_Sem_Zip As String = "SemZip"
    Public Const Const_Delimitador As String = "_"
    Public Const Arq_Aspas As String = "'"
    Public Const Const_Backup As String = "*"
    Public Const ConstZip As String = "'*"

    ''' <summary>
    ''' Modo de compactação: ZIP comum (0), RAR (1) ou 7-Zip (2), com os vários nomes usados.
    ''' </summary>
    Public Enum DisplayMode As Integer
        Copy = 0
        ZipSemSenha = 0
        Compactar = 1
        RAR = 1
        Email = 2
        ZIP7 = 2
        ZipaComSenha = 3
    End Enum

    ''' <summary>
    ''' Tipo de uma origem do backup: pasta, arquivo ou base de dados.
    ''' </summary>
    Public Enum EntryKind As Integer
        Indefinido = 0
        Diretorio = 1
        Local = 1
        Arquivo = 2
        OtherType = 2
        BaseDados = 3
        FTP = 3
        DiretorioRecursivo = 3
    End Enum

    Partial Public Structure SlotEntry

        ''' <summary>Há origem gravada neste passo.</summary>
        Public Function TemFiltro() As Boolean
            Return Not String.IsNullOrWhiteSpace(Value)
        End Function

        Public Function IsUsed() As Boolean
            Return TemFiltro()
        End Function

        ''' <summary>Origem gravada e de tipo conhecido.</summary>
        Public Function IsActive() As Boolean
            Return TemFiltro() AndAlso Kind <> EntryKind.Indefinido
        End Function

        Public Function GetValue() As String
            Return If(Value, String.Empty)
        End Function

        Public Function GetPath() As String
            Return GetValue().Trim()
        End Function

        ''' <summary>Conexão guardada em XML no valor do passo.</summary>
        Public Function GetDatabase() As NORRARA.Dados.InfoDB
            Dim info As NORRARA.Dados.InfoDB = Nothing
            info.FromXml(GetValue())
            Return info
        End Function

        Public Function GetDatabaseInfo() As NORRARA.Dados.InfoDB
            Return GetDatabase()
        End Function

    End Structure

    Partial Public Structure FileStamp

        Public ReadOnly Property CaminhoArquivo As String
            Get
                Return Path
            End Get
        End Property

        Public Function Existe() As Boolean
            Return Not String.IsNullOrWhiteSpace(Path) AndAlso IO.File.Exists(Path)
        End Function

    End Structure

End Class

''' <summary>
''' Seções e chaves do INI do perfil de backup.
''' </summary>
Public Module ConstIni
    Public Const Const_IniSecao_Geral As String = "Geral"
    Public Const ConstIni_IniKey_GeralAtivo As String = "GeralAtivo"
    Public Const ConstIni_IniKey_Geral_NumMeses As String = "Geral_NumMeses"
    Public Const ConstIni_IniKey_BKP_Am_A_S As String = "BKP_Am_A_S"
    Public Const ConstIni_IniKey_BKP_CopiaDir As String = "BKP_CopiaDir"
    Public Const ConstIni_IniKey_BKP_DirCopia As String = "BKP_DirCopia"
    Public Const Const_IniSecao_Filtros_Passo As String = "Filtros_Passo"
    Public Const ConstIni_IniKey_Filtros_Passo_Filtro As String = "Filtros_Passo_Filtro"
    Public Const ConstIni_IniKey_Filtros_Passo_FiltroTipo As String = "Filtros_Passo_FiltroTipo"
End Module

Public Enum SimNao As Integer
    Nao = 0
    Sim = 1
End Enum

''' <summary>
''' Tipo de agendamento: backup (Entrada/Sincronia/EmailAppSistema) ou cópia de base para base
''' (Saida/SincroniaDW/Local).
''' </summary>
Public Enum ActivationChoice As Integer
    Entrada = 1
    Sincronia = 1
    EmailAppSistema = 1
    Saida = 2
    SincroniaDW = 2
    Local = 2
End Enum

Partial Public Structure StorageTarget

    Public ReadOnly Property Id As Integer
        Get
            Return Number
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return Label
        End Get
    End Property

    Public ReadOnly Property IsEnabled As Boolean
        Get
            Return Enabled
        End Get
    End Property

    Public ReadOnly Property NotifyByEmail As Boolean
        Get
            Return IsSet
        End Get
    End Property

End Structure

Partial Public Structure OptionalValue

    Public ReadOnly Property ShowUploadProgress As Boolean
        Get
            Return IsActive()
        End Get
    End Property

End Structure
