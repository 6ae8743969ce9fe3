' Describes a table column by name, type, length and description; Criar fills one in and uses the
' name as the description when none is given.
Namespace Dados
Partial Class ITabelas
Public Structure InfoCampo
    Public Nome As String
    Public Descricao As String
    Public TipoDados As TiposDadosDB
    Public Tamanho As Integer

    Public Shared Function Criar(Nome As String, Tipo As TiposDadosDB, Optional Tamanho As Integer = 0, Optional Descricao As String = "") As InfoCampo
        Return New InfoCampo() With {
            .Nome = Nome,
            .TipoDados = Tipo,
            .Tamanho = Tamanho,
            .Descricao = If(Descricao = String.Empty, Nome, Descricao)
        }
    End Function


End Structure
End Class
End Namespace
