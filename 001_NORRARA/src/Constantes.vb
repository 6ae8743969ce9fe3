''' <summary>Nomes fixos usados pela biblioteca (chaves das seções INI do cliente WebDB, mensagens, marcadores de SQL).</summary>
Public NotInheritable Class Constantes
    Private Sub New()
    End Sub

    ' Seções e chaves INI da serialização de WebDbParameter/WebDbParameterCollection.
    Public Const SecaoWebDbParameter As String = "WebDbParameter"
    Public Const SecaoWebDbParameterCollection As String = "WebDbParameterCollection"
    Public Const Value As String = "Value"
    Public Const IsBinary As String = "IsBinary"
    Public Const DbType As String = "DbType"
    Public Const Direction As String = "Direction"
    Public Const IsNullable As String = "IsNullable"
    Public Const ParameterName As String = "ParameterName"
    Public Const Size As String = "Size"
    Public Const SourceColumn As String = "SourceColumn"
    Public Const SourceColumnNullMapping As String = "SourceColumnNullMapping"
    Public Const SourceVersion As String = "SourceVersion"
    Public Const Item As String = "Item"
    Public Const Count As String = "Count"

    ' Mensagem e nome do parâmetro do ArgumentException de WebDbParameterCollection.
    Public Const TDADP_Valor As String = "O valor deve ser um WebDbParameter."
    Public Const TDADP_WebDbParameter As String = "value"

    Public Const VbCrLf As String = Microsoft.VisualBasic.Constants.vbCrLf
    Public Const TransacaoJaFinalizadaCommitada As String = "A transação já foi finalizada (commit ou rollback)."
    Public Const ConexaoNaoAberta As String = "A conexão não está aberta."

    ''' <summary>Marcadores de SQL trocados pelos caracteres de data e de LIKE da conexão (BaseDados.CarData/CarLike).</summary>
    Public Const CarDefaultDate As String = "#"
    Public Const CarDefaultLike As String = "*"

    Public NotInheritable Class ConstantesComuns
        Private Sub New()
        End Sub

        Public Shared ReadOnly strSeparadorDir As String = IO.Path.DirectorySeparatorChar.ToString
    End Class
End Class

Public NotInheritable Class ConstantesGlobais
    Private Sub New()
    End Sub

    ''' <summary>Separador de IDs dos contêineres de nomes do ASP.NET (UniqueID), trocado por "_".</summary>
    Public Const DefaultNamingContainerSeparatorCharReplacement As String = "$"
End Class
