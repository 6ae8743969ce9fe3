Namespace Dados

    ''' <summary>
    ''' The name and member names that 005/006 use for the connection profile. It holds the same fields as InfoDB
    ''' (Tipo as TiposBaseDados, same values as TiposDB) and hands its work on to InfoDB; each converts to the other.
    ''' </summary>
    Public Structure InfoBaseDados

        Public ConnectionString As String
        Public BaseDados As String
        Public CaseSensitive As Boolean
        Public CharSet As String
        Public Driver As String
        Public Senha As String
        Public Servidor As String
        Public Tipo As TiposBaseDados
        Public Usuario As String
        Public [Alias] As String

        Public Function ToXml() As String
            Return CType(Me, InfoDB).ToXml()
        End Function

        Public Sub LoadFromXml(ByVal Xml As String)
            Dim info As New InfoDB
            info.FromXml(Xml)
            Dim lido As InfoBaseDados = info
            ConnectionString = lido.ConnectionString : BaseDados = lido.BaseDados : CaseSensitive = lido.CaseSensitive
            CharSet = lido.CharSet : Driver = lido.Driver : Senha = lido.Senha : Servidor = lido.Servidor
            Tipo = lido.Tipo : Usuario = lido.Usuario : [Alias] = lido.[Alias]
        End Sub

        Public Function GetInstancia() As String
            Return CType(Me, InfoDB).Instancia
        End Function

        Public ReadOnly Property IsAzure As Boolean
            Get
                Return CType(Me, InfoDB).IsAzure
            End Get
        End Property

        Public Shared Widening Operator CType(ByVal Valor As InfoBaseDados) As InfoDB
            Return New InfoDB With {
                .ConnectionString = Valor.ConnectionString, .BaseDados = Valor.BaseDados, .CaseSensitive = Valor.CaseSensitive,
                .CharSet = Valor.CharSet, .Driver = Valor.Driver, .Senha = Valor.Senha, .Servidor = Valor.Servidor,
                .Tipo = CType(Valor.Tipo, TiposDB), .Usuario = Valor.Usuario, .[Alias] = Valor.[Alias]}
        End Operator

        Public Shared Widening Operator CType(ByVal Valor As InfoDB) As InfoBaseDados
            Return New InfoBaseDados With {
                .ConnectionString = Valor.ConnectionString, .BaseDados = Valor.BaseDados, .CaseSensitive = Valor.CaseSensitive,
                .CharSet = Valor.CharSet, .Driver = Valor.Driver, .Senha = Valor.Senha, .Servidor = Valor.Servidor,
                .Tipo = CType(Valor.Tipo, TiposBaseDados), .Usuario = Valor.Usuario, .[Alias] = Valor.[Alias]}
        End Operator

    End Structure

End Namespace
