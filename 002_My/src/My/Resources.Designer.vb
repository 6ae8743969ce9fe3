Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Textos do programa (My\Resources.resx).
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("My.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property msgSucessoConexao() As String
            Get
                Return ResourceManager.GetString("msgSucessoConexao", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgFalhaConexao() As String
            Get
                Return ResourceManager.GetString("msgFalhaConexao", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgServidorBranco() As String
            Get
                Return ResourceManager.GetString("msgServidorBranco", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgBaseDadosBranco() As String
            Get
                Return ResourceManager.GetString("msgBaseDadosBranco", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUsuarioBranco() As String
            Get
                Return ResourceManager.GetString("msgUsuarioBranco", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgHistoriodeConexoes() As String
            Get
                Return ResourceManager.GetString("msgHistoriodeConexoes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CaixaItemFreeTDS_C___9() As String
            Get
                Return ResourceManager.GetString("CaixaItemFreeTDS_C___9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MenuModelosConexoes_C___22() As String
            Get
                Return ResourceManager.GetString("MenuModelosConexoes_C___22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TalbetixUserConexoes_C___24() As String
            Get
                Return ResourceManager.GetString("TalbetixUserConexoes_C___24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MUserConexoes_C___23() As String
            Get
                Return ResourceManager.GetString("MUserConexoes_C___23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConexoesAnteriores() As String
            Get
                Return ResourceManager.GetString("ConexoesAnteriores", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DBAnteriores_C___28() As String
            Get
                Return ResourceManager.GetString("DBAnteriores_C___28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DSN_3() As String
            Get
                Return ResourceManager.GetString("DSN_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TalbetixFavicon() As String
            Get
                Return ResourceManager.GetString("TalbetixFavicon", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
