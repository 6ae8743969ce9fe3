''' <summary>
''' General texts used by FormHelpers. Message captions are hidden strings (numeric keys) and the
''' placeholder decodes nothing: it hands back "#" and the key. The other kinds are named
''' constants and give their plain values.
''' </summary>
Friend Module FuncoesBasicasModuloBaseComum

    ''' <summary>Marker stored for a field whose value was not valid.</summary>
    Public Const CampoValorInvalido As String = "CampoValorInvalido"

    Public Enum TipoTexto
        LegendaMensagem
        Traco
        Ponto
        Codigo
        Registro
    End Enum

    Public Function TextoGeral(ByVal Chave As Object, ByVal Tipo As TipoTexto) As String
        Select Case Tipo
            Case TipoTexto.Traco
                Return "-"
            Case TipoTexto.Ponto
                Return "."
            Case TipoTexto.Codigo
                Return "Codigo"
            Case TipoTexto.Registro
                Return "Registro"
            Case Else
                Return "#" & CStr(Chave)
        End Select
    End Function
End Module
