Namespace Dados.WebDbClient
''' <summary>
''' WebDbConnectionStringBuilder
''' </summary>
''' <remarks></remarks>
<Security.SecuritySafeCritical()> _
Public NotInheritable Class WebDbConnectionStringBuilder
Inherits System.Data.Common.DbConnectionStringBuilder

    ''' <summary>
    ''' The getter returns an empty string for a keyword that was never set, instead of deferring to
    ''' the base indexer, so callers can read optional keys without checking ContainsKey first.
    ''' </summary>
    Default Public Overrides Property Item(ByVal keyword As String) As Object
        Get
            If Not ContainsKey(keyword) Then
                Return String.Empty
            Else
                Return MyBase.Item(keyword)
            End If
        End Get
        Set(ByVal value As Object)
            MyBase.Item(keyword) = value
        End Set
    End Property


    ''' <summary>
    ''' Decrypts Info with a fixed key, splits the plain text on Chr(254) into INI lines, and
    ''' returns key "token" of section "guids"; if CarregarIni reports failure the result is an
    ''' empty string.
    ''' </summary>
    Public Shared Function GetTokenId(ByVal Info As String) As String
        Dim Des As String = NORRARA.Seguranca.Cripto.DesCriptoPadrao(Info, "<chave-token>", False)
        Dim Ret As String = String.Empty
        Dim Ini As New ArquivosIni
        If Ini.CarregarIni(Split(Des, Chr(254), -1, CompareMethod.Binary), "", True) Then
            Ret = Ini.Item("guids", "token")
        End If
        Ini = Nothing
        Return Ret
    End Function
End Class
End Namespace
