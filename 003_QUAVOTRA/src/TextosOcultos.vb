' Resolvedores dos textos ocultos que o código chama com chaves numéricas (ob, ab.ob, ModoDev.Xobfus,
' canUO.canUO.can, Resources.GetString). Não decodificam nada: devolvem "#" & chave.

Namespace Core

    ''' <summary>Resolvedor chamado como ab.ob(n) e, dentro de Core, como ob(n).</summary>
    Public Module ab
        Public Function ob(ByVal chave As Long) As String
            Return "#" & chave
        End Function
    End Module

    ''' <summary>Resolvedor chamado como ModoDev.Xobfus(n).</summary>
    Public NotInheritable Class ModoDev
        Public Shared Function Xobfus(ByVal chave As Long) As String
            Return "#" & chave
        End Function

        Friend Shared ReadOnly Property NFE_Erro_Consulta_Sem_Chave() As String
            Get
                Return "#" & "NFE_Erro_Consulta_Sem_Chave"
            End Get
        End Property

        Friend Shared ReadOnly Property NFE_Erro_Consulta_Autenticacao_Dupla() As String
            Get
                Return "#" & "NFE_Erro_Consulta_Autenticacao_Dupla"
            End Get
        End Property

        Friend Shared ReadOnly Property NFE_Erro_Layout_ChaveNFe() As String
            Get
                Return "#" & "NFE_Erro_Layout_ChaveNFe"
            End Get
        End Property
    End Class

End Namespace

Namespace canUO

    ''' <summary>Resolvedor chamado como canUO.canUO.can(n).</summary>
    Public NotInheritable Class canUO
        Public Shared Function can(ByVal chave As Long) As String
            Return "#" & chave
        End Function

        Friend Shared ReadOnly Property NFE_Erro_Consulta_Sem_Chave() As String
            Get
                Return "#" & "NFE_Erro_Consulta_Sem_Chave"
            End Get
        End Property

        Friend Shared ReadOnly Property NFE_Erro_Consulta_Autenticacao_Dupla() As String
            Get
                Return "#" & "NFE_Erro_Consulta_Autenticacao_Dupla"
            End Get
        End Property

        Friend Shared ReadOnly Property NFE_Erro_Layout_ChaveNFe() As String
            Get
                Return "#" & "NFE_Erro_Layout_ChaveNFe"
            End Get
        End Property
    End Class

End Namespace

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices

    ''' <summary>Resolvedor chamado como Resources.GetString(nome).</summary>
    Friend NotInheritable Class Resources
        Friend Shared Function GetString(ByVal chave As String) As String
            Return "#" & chave
        End Function

        Friend Shared ReadOnly Property NFE_Erro_Consulta_Sem_Chave() As String
            Get
                Return "#" & "NFE_Erro_Consulta_Sem_Chave"
            End Get
        End Property

        Friend Shared ReadOnly Property NFE_Erro_Consulta_Autenticacao_Dupla() As String
            Get
                Return "#" & "NFE_Erro_Consulta_Autenticacao_Dupla"
            End Get
        End Property

        Friend Shared ReadOnly Property NFE_Erro_Layout_ChaveNFe() As String
            Get
                Return "#" & "NFE_Erro_Layout_ChaveNFe"
            End Get
        End Property
    End Class

End Namespace

Namespace Quadatro.Recursos.Faturamento.NFE.Util

    ''' <summary>Resolvedor chamado como Ctextoc(n, texto) pelos leitores de XML.</summary>
    Public Module TextosOcultosNFe
        Public Function Ctextoc(ByVal chave As Long, Optional ByVal texto As String = "") As String
            Return "#" & chave
        End Function
    End Module

End Namespace
