' Added for 006_My (RepVendas): helpers its screens call under these names.

Partial Public NotInheritable Class Texto
    ''' <summary>Number of times Find occurs in Text (same as CountStr).</summary>
    Public Shared Function ContaCaracteres(ByVal Text As String, ByVal Find As String, Optional ByVal Compare As StringComparison = StringComparison.CurrentCultureIgnoreCase, Optional ByVal UseRegex As Boolean = False) As Integer
        Return CountStr(Text, Find, Compare, UseRegex)
    End Function
End Class

Partial Public NotInheritable Class Recursos
    ''' <summary>True when the resource named is an icon (.ico), so it is read with RecIcone.</summary>
    Public Shared Function TestaImagemIcone(ByVal NomeArquivoImagem As String) As Boolean
        Return NomeArquivoImagem IsNot Nothing AndAlso NomeArquivoImagem.EndsWith(".ico", StringComparison.InvariantCultureIgnoreCase)
    End Function
End Class

Namespace Seguranca
    Partial Public NotInheritable Class Cripto
        ''' <summary>
        ''' Password form the sales representative's program stores and compares (users, activation):
        ''' the SHA-1 hash of the text, or of the text and the key when one is given.
        ''' </summary>
        Public Function CriptoRepVendas(ByVal Texto As String, ByVal Chave As String) As String
            Return Hash.HashSHA1(If(Texto, String.Empty) & If(Chave, String.Empty), True)
        End Function
    End Class
End Namespace

Namespace Licencas
    Partial Public NotInheritable Class Suporte
        ''' <summary>Parts of the system's site.</summary>
        Public Enum TipoSite
            Principal = 0
            Loja = 1
            Forum = 2
            cnPadrao = Principal
            cnForum = Forum
        End Enum

        ''' <summary>The system's site; this library keeps one address for all of its parts.</summary>
        Public Shared ReadOnly Property SiteQuadatro(ByVal ComHttp As Boolean, ByVal Tipo As TipoSite) As String
            Get
                Return SiteQuadatro(ComHttp)
            End Get
        End Property

        ''' <summary>Support site: the site of the reseller (SiteEmpresa).</summary>
        Public ReadOnly Property SiteSuporte(Optional ByVal ComHttp As Boolean = True) As String
            Get
                Return SiteEmpresa(ComHttp)
            End Get
        End Property
    End Class
End Namespace

Namespace Visual.WinForms
    Partial Public NotInheritable Class Base
        ''' <summary>Selects in the combo the item whose text is Valor (or begins with "Valor "); returns its index, -1 when none.</summary>
        Public Shared Function CarregaCombo(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Valor As String, ByVal ExibirErros As Boolean, ByVal Adicionar As Boolean) As Integer
            If Combo Is Nothing Then Return -1
            Dim texto As String = If(Valor, String.Empty).Trim()
            For i As Integer = 0 To Combo.Items.Count - 1
                Dim item As String = Convert.ToString(Combo.Items(i))
                If item.Equals(texto, StringComparison.CurrentCultureIgnoreCase) OrElse (texto <> String.Empty AndAlso item.StartsWith(texto & " ", StringComparison.CurrentCultureIgnoreCase)) Then
                    Return i
                End If
            Next
            If Adicionar AndAlso texto <> String.Empty Then Return Combo.Items.Add(texto)
            Return -1
        End Function
    End Class

    Partial Public Class TextBox
        Private m_PermiteImprimir As Boolean = True

        ''' <summary>Whether the field's value goes into printouts of the screen.</summary>
        Public Sub PermiteImprimir(ByVal Permite As Boolean)
            m_PermiteImprimir = Permite
        End Sub
    End Class

    Namespace Grid
        Partial Public Class FlexGrid
            Public Sub SetTextMatrix(ByVal Row As Integer, ByVal Col As Short, ByVal Value As String)
                TextMatrix(Row, Col) = Value
            End Sub
        End Class
    End Namespace
End Namespace

Namespace Visual.Telas
    Partial Public NotInheritable Class frmSelecionar
        ''' <summary>Number of checked rows (same as LinhasMarcadas).</summary>
        Public ReadOnly Property TotalLinhasMarcadas As Integer
            Get
                Return LinhasMarcadas
            End Get
        End Property
    End Class
End Namespace
