Namespace Dados
Partial Class ITabelas

    ''' <summary>
    ''' Esta Struct tem a finalidade básica de atribuir uma nova estrutura de definição de índice
    ''' com os atributos necessários: Nome, Campos do Índice e Se é Primário ou não
    ''' </summary>
    Public Structure InfoIndice

        ''' <summary>
        ''' Cria uma nova estrutura de índice com todos os atributos
        ''' </summary>
        Public Shared Function Criar(Nome As String, Campos As String, Optional Primario As Boolean = False) As InfoIndice
            Dim result As New InfoIndice
            result.Nome = Nome
            result.Campos = Campos
            result.Primario = Primario
            Return result
        End Function

        Public Nome As String
        ''' <summary>
        ''' Field list kept as one string. ComparaIndice matches it as whole text, ignoring only
        ''' case, so field order and spacing matter.
        ''' </summary>
        Public Campos As String
        Public Primario As Boolean

    End Structure
End Class
End Namespace
