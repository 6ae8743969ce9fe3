' Resto da classe ArquivosIni (ArquivosIni.vb): chave composta das entradas e membros de acesso por outros nomes.
Partial Public NotInheritable Class ArquivosIni

    Partial Private Structure IniEntry
        ''' <summary>Chave do dicionário para a seção e a chave (sem diferença de maiúsculas e espaços nas pontas).</summary>
        Public Overloads Shared Function ToString(Section As String, Key As String) As String
            Return "{" & Trim(Section).ToLower & "~" & Trim(Key).ToLower & "}"
        End Function
    End Structure

    ''' <summary>O mesmo que Dados(Secao, Chave).</summary>
    Public Property Item(ByVal Secao As String, ByVal Chave As String) As String
        Get
            Return Dados(Secao, Chave)
        End Get
        Set(value As String)
            Dados(Secao, Chave) = value
        End Set
    End Property

    ''' <summary>Valor de uma seção/chave (o mesmo que Dados).</summary>
    Public Function VariavelIni(ByVal Secao As String, ByVal Chave As String) As String
        Return Dados(Secao, Chave)
    End Function

    ''' <summary>Grava todas as seções e chaves no StreamWriter (como WriteToString(WriteTo)); LargeData não muda a saída.</summary>
    Public Sub WriteToString(ByRef WriteTo As System.IO.StreamWriter, ByVal LargeData As Boolean)
        WriteToString(WriteTo)
    End Sub

End Class
