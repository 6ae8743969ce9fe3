' Added for 006_My (RepVendas): helpers its screens call under these names.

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
