' Os textos que o código lê por chave numérica (StringTable, StringLookup, aw, EncodedStrings,
' StringDecoder) não estão no projeto: estes resolvedores não decodificam nada e devolvem
' "#" & chave. As constantes nomeadas de StringTable têm o valor do próprio nome.

''' <summary>Textos por chave numérica e palavras de SQL.</summary>
Friend NotInheritable Class StringTable
    Private Sub New()
    End Sub

    Public Shared Function Lookup(Chave As Integer) As String
        Return "#" & Chave
    End Function

    Public Shared Function nw(Chave As Integer) As String
        Return "#" & Chave
    End Function

    ''' <summary>Devolve o texto como está.</summary>
    Public Shared Function Str2SQL(Texto As String) As String
        Return Texto
    End Function

    Public Const [AND] As String = "AND"
    Public Const [AS] As String = "AS"
    Public Const ASPAS As String = "'"
    Public Const ASPAS_2 As String = """"
    Public Const ASPAS_3 As String = "'''"
    Public Const BETWEEN As String = "BETWEEN"
    Public Const CREATE As String = "CREATE"
    Public Const CRLF As String = vbCrLf
    Public Const CRLF_2 As String = vbCrLf & vbCrLf
    Public Const DELETE As String = "DELETE"
    Public Const DELETE_FROM As String = "DELETE FROM"
    Public Const DISTINCT As String = "DISTINCT"
    Public Const DROP As String = "DROP"
    Public Const FROM As String = "FROM"
    Public Const FULL As String = "FULL"
    Public Const GO As String = "GO"
    Public Const GROUP_BY As String = "GROUP BY"
    Public Const GT As String = ">"
    Public Const INNER As String = "INNER"
    Public Const INSERT As String = "INSERT"
    Public Const INSERT_INTO As String = "INSERT INTO"
    Public Const INTO As String = "INTO"
    Public Const JOIN As String = "JOIN"
    Public Const LEFT As String = "LEFT"
    Public Const [LIKE] As String = "LIKE"
    Public Const LT As String = "<"
    Public Const NE As String = "<>"
    Public Const [NOT] As String = "NOT"
    Public Const ORDER_BY As String = "ORDER BY"
    Public Const PARENT_ABRE As String = "("
    Public Const PARENT_FECHA As String = ")"
    Public Const PONTO As String = "."
    Public Const PV As String = ";"
    Public Const [SELECT] As String = "SELECT"
    Public Const SEP_LINHA_1 As String = vbCr
    Public Const SEP_LINHA_2 As String = vbLf
    Public Const TABLES As String = "TABLES"
    Public Const TOP As String = "TOP"
    Public Const UPDATE As String = "UPDATE"
    Public Const VIRGULA As String = ","
    Public Const WHERE As String = "WHERE"
End Class

''' <summary>Textos por chave numérica.</summary>
Friend NotInheritable Class StringLookup
    Private Sub New()
    End Sub

    Public Shared Function nw(Chave As Integer) As String
        Return "#" & Chave
    End Function

    Public Shared Function GetString(Chave As Integer) As String
        Return "#" & Chave
    End Function
End Class

''' <summary>Textos por chave numérica.</summary>
Friend NotInheritable Class aw
    Private Sub New()
    End Sub

    Public Shared Function ld(Chave As Integer) As String
        Return "#" & Chave
    End Function
End Class

''' <summary>Textos por chave numérica.</summary>
Friend NotInheritable Class EncodedStrings
    Private Sub New()
    End Sub

    Public Shared Function nw(Chave As Integer) As String
        Return "#" & Chave
    End Function
End Class

''' <summary>Textos por chave numérica.</summary>
Friend NotInheritable Class StringDecoder
    Private Sub New()
    End Sub

    Public Shared Function Decode(Chave As Integer) As String
        Return "#" & Chave
    End Function
End Class
