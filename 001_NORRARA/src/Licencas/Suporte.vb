Namespace Licencas
    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class Suporte
        Private _Sistema As Lorrania.Sistemas
        Private _Revenda As Lorrania.Revendas

        Public Sub New(ByVal Revenda As Lorrania.Revendas, ByVal Sistema As Lorrania.Sistemas)
            _Sistema = Lorrania.Sistemas.Nenhum

            _Revenda = Revenda
            _Sistema = Sistema
        End Sub

        Public Property Sistema As Lorrania.Sistemas
            Get
                Return _Sistema
            End Get

            Set(value As Lorrania.Sistemas)
                _Sistema = value
            End Set
        End Property

        Public Property Revenda As Lorrania.Revendas
            Get
                Return Me._Revenda
            End Get

            Set(ByVal value As Lorrania.Revendas)
                Me._Revenda = value
            End Set
        End Property

        Private Shared Function AjustaSite(ByVal ComHttp As Boolean, ByVal Site As String) As String
            ' The prefix is added without checking the host. With ComHttp = False, the bare host
            ' comes back.
            If ComHttp Then Site = "http://" & Site
            Return Site
        End Function

        ''' <summary>
        ''' Every system other than Quadatro, Nenhum included, points to the reseller address.
        ''' </summary>
        Public ReadOnly Property SiteSistema(Optional ByVal ComHttp As Boolean = True) As String
            Get
                ' The result follows the current Sistema, so setting the property later changes
                ' what this returns.
                Select Case Me.Sistema
                    Case Lorrania.Sistemas.Quadatro
                        Return SiteQuadatro(ComHttp)
                    Case Else
                        Return AjustaSite(ComHttp, "revenda.example")
                End Select
            End Get
        End Property

        ''' <summary>
        ''' This property is Shared, so the product site is available without a Suporte instance.
        ''' </summary>
        Public Shared ReadOnly Property SiteQuadatro(Optional ByVal ComHttp As Boolean = True) As String
            Get
                Return AjustaSite(ComHttp, "sistema.example")
            End Get
        End Property

        Public Enum TipoSite
            Principal
            Loja
            Forum
            ''' <summary>
            ''' These aliases share the values of Principal and Forum, so Case TipoSite.Forum also
            ''' matches cnForum.
            ''' </summary>
            cnPadrao = Principal
            cnForum = Forum
        End Enum

        ''' <summary>Endereço da página do sistema do tipo dado (principal, loja ou fórum).</summary>
        Public Shared ReadOnly Property SiteQuadatro(ByVal ComHttp As Boolean, ByVal Tipo As TipoSite) As String
            Get
                Select Case Tipo
                    Case TipoSite.Loja
                        Return SiteQuadatro(ComHttp) & "/loja"
                    Case TipoSite.Forum
                        Return SiteQuadatro(ComHttp) & "/forum"
                    ' Principal, cnPadrao and any undeclared value all return the bare product
                    ' site.
                    Case Else
                        Return SiteQuadatro(ComHttp)
                End Select
            End Get
        End Property

        Public ReadOnly Property SiteEmpresa(Optional ByVal ComHttp As Boolean = True) As String
            Get
                ' Only Ulian gets the reseller site. Every other value, Nenhuma included, gets the
                ' product site.
                Select Case Me.Revenda
                    Case Lorrania.Revendas.Ulian
                        Return AjustaSite(ComHttp, "revenda.example")
                    Case Else
                        Return AjustaSite(ComHttp, "sistema.example")
                End Select
            End Get
        End Property

        Public ReadOnly Property Email(Optional ByVal ComMailTo As Boolean = False) As String
            Get
                Dim Ret As String

                ' The "mailto:" prefix is added only on request, since the default is False.
                Ret = If(ComMailTo, "mailto:", String.Empty)
                Select Case Me.Revenda
                    Case Lorrania.Revendas.Ulian
                        Ret &= "contato@revenda.example"
                    Case Else
                        Ret &= "suporte@sistema.example"
                End Select

                Return Ret
            End Get
        End Property

        Public ReadOnly Property Fone() As String
            Get
                ' Both branches return the same text, so Revenda does not change the result.
                Select Case Me.Revenda
                    Case Lorrania.Revendas.Ulian
                        Return "(00) 0000-0000"
                    Case Else
                        Return "(00) 0000-0000"
                End Select
            End Get
        End Property

    End Class
End Namespace
