Namespace Dados
Partial Class ITabelas
Public Structure InfoChaveEstrangeira
    ''' <summary>
    ''' Nome do campo na tabela
    ''' </summary>
    Public Campo As String
    ''' <summary>
    ''' Tabela Estrangeira
    ''' </summary>
    Public TabelaEstrangeira As String
    ''' <summary>
    ''' Campo estrangeiro na tabela Estrangeira
    ''' </summary>
    Public CampoEstrangeiro As String
    ''' <summary>
    ''' Parametrizado por padrao garantindo a integridade
    ''' </summary>
    Public Obrigatorio As Boolean

    ''' <summary>
    ''' Describes one single-column foreign key, where Campo in this table points to
    ''' CampoEstrangeiro in TabelaEstrangeira. Obrigatorio is True unless it is passed.
    ''' </summary>
    Public Shared Function Criar(Campo As String, TabelaEstrangeira As String, CampoEstrangeiro As String, Optional Obrigatorio As Boolean = True) As InfoChaveEstrangeira
        Return New InfoChaveEstrangeira() With {
            .Campo = Campo,
            .TabelaEstrangeira = TabelaEstrangeira,
            .CampoEstrangeiro = CampoEstrangeiro,
            .Obrigatorio = Obrigatorio
        }
    End Function

End Structure
End Class
End Namespace
