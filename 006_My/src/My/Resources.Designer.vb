Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Strongly-typed access to the program's resources (My/Resources.resx, embedded as
    ''' RepVendas.Resources and read through ResourceStrings2).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Friend ReadOnly Property DadosTabsaida() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("DadosTabsaida", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property ImageMais() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("ImageMais", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property ProtocoloARetirar1() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("ProtocoloARetirar1", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property ProtocoloForms() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("ProtocoloForms", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property ProtocoloIcones() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("ProtocoloIcones", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property ProtocoloImagens() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("ProtocoloImagens", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoAbrindoBD() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoAbrindoBD", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoConectandoLocal() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoConectandoLocal", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoUsuarioLoginLocalMsg() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoUsuarioLoginLocalMsg", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoUsuarioLoginLocalNotFound1() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoUsuarioLoginLocalNotFound1", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoUsuarioLoginLocalNotFound2() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoUsuarioLoginLocalNotFound2", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoUsuarioLoginLocalTitle() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoUsuarioLoginLocalTitle", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoValidacaoLogin() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoValidacaoLogin", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoValidacaoLoginCarregandoSistema() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoValidacaoLoginCarregandoSistema", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoValidacaoLoginErroBaseDadosNaoCompativel1() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoValidacaoLoginErroBaseDadosNaoCompativel1", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoValidacaoLoginErroBaseDadosNaoCompativel2() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoValidacaoLoginErroBaseDadosNaoCompativel2", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoValidacaoLoginErroEmpresaNaoSelecionada() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoValidacaoLoginErroEmpresaNaoSelecionada", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoValidacaoLoginErroTrialExpiradoNaoPermiteUsarLocal() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoValidacaoLoginErroTrialExpiradoNaoPermiteUsarLocal", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoValidacaoLoginErroUsuarioVazio() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoValidacaoLoginErroUsuarioVazio", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoValidacaoLoginExibindoTelaPrincipal() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoValidacaoLoginExibindoTelaPrincipal", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoValidacaoLoginSelecionaEmpresa() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoValidacaoLoginSelecionaEmpresa", Global.ResourceStrings2.GetCulture())
            End Get
        End Property

        Friend ReadOnly Property TelaInicialAguardandoValidandoSenha() As String
            Get
                Return Global.ResourceStrings2.GetResourceManager().GetString("TelaInicialAguardandoValidandoSenha", Global.ResourceStrings2.GetCulture())
            End Get
        End Property
    End Module
End Namespace
