Namespace Licencas
    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class Lorrania
        Public Enum Revendas
            Nenhuma = 0
            Ulian = 1
        End Enum

        Public Enum Sistemas
            Nenhum = 0
            Quadatro = 1
            Homunk = 2
            FnCalc = 3
        End Enum

        ''' <summary>Os sistemas sob o nome que a base de dados e a licença WebDB usam (mesmos valores de Sistemas).</summary>
        Public Enum SistemasLorrania
            Nenhum = Sistemas.Nenhum
            Quadatro = Sistemas.Quadatro
            RufusQuadatro = Sistemas.Quadatro
            Homunk = Sistemas.Homunk
            FnCalc = Sistemas.FnCalc
            RepVendas = 6
        End Enum

        ''' <summary>
        ''' The values are not contiguous (there is no 1 or 4), so store or compare the numeric
        ''' value, never a position in a list.
        ''' </summary>
        Public Enum EdicoesQuadatro
            Nenhuma = 0
            Basica = 2
            Profissional = 3
            Producao = 5
            Extintores = 6
        End Enum

        ''' <summary>
        ''' This is a Structure, so assigning a licence copies it, and changing the copy leaves the
        ''' original as it was.
        ''' </summary>
        Public Structure LicencasQuadatro
            Public IdDoc As String
            Public Nome As String
            Public Revenda As Revendas
            Public NomeMaquina As String
            Public TokenSeguranca As String
            Public Versao_Sistema As EdicoesQuadatro
            Public [Alias] As String

            Public AtivaNFe As Boolean
            Public AtivaNFCe As Boolean
            Public AtivaNFSe As Boolean
            Public AtivaContabil As Boolean
            Public AtivaBancos As Boolean
        End Structure

        ''' <summary>Dados de licença enviados ao servidor WebDB ao abrir a conexão (BaseWebDB.Licenca).</summary>
        Public Structure LicencasWebDB
            Public IdSistema As Integer
            Public VersaoSistema As String
            Public EdicaoSistema As Integer
            Public Licenca_SenhaAtivacao As String
            Public Licenca_NomePC As String
            Public Licenca_TokenSeg As String
            Public Licenca_Data As Date
        End Structure

        Public Structure LicencasOutros
            Public IdDoc As String
            Public Nome As String
            Public Revenda As Revendas
            Public Email As String
        End Structure

        ''' <summary>
        ''' Only Quadatro has a name; Nenhum, Homunk and FnCalc all get the not-found text. With
        ''' RetornaComNumeroId, Quadatro gives "1 - Quadatro/Mybusy".
        ''' </summary>
        Public Shared Function DescricaoSistema(IdSistema As Sistemas, Optional ByVal RetornaComNumeroId As Boolean = False) As String
            Dim Ret As String = String.Empty

            Ret = If(RetornaComNumeroId, CInt(IdSistema).ToString & " - ", String.Empty)

            Select Case IdSistema
                Case Sistemas.Quadatro
                    Return Ret & "Quadatro/Mybusy"
                Case Else
                    Return Ret & "Aplicação não Encontrada"
            End Select
        End Function

        Public Shared Function ListaRevendas() As String()
            Dim Lista As List(Of String)

            Lista = New List(Of String)

            ' Each item is "value - name", e.g. "1 - Ulian", in whatever order Geral.Enumerar
            ' yields.
            For Each val As Object In Geral.Enumerar(GetType(Revendas))
                Lista.Add(CInt(val) & " - " & val.ToString)
            Next

            Return Lista.ToArray
        End Function

        Public Shared Function ListaSistemas() As String()
            Dim Lista As List(Of String)

            Lista = New List(Of String)

            For Each val As Object In Geral.Enumerar(GetType(Sistemas))
                Lista.Add(CInt(val) & " - " & val.ToString)
            Next

            Return Lista.ToArray
        End Function

        Public Shared Function ListaEdicoesQuadatro() As String()
            Dim Lista As List(Of String)

            Lista = New List(Of String)

            For Each val As Object In Geral.Enumerar(GetType(EdicoesQuadatro))
                Lista.Add(CInt(val) & " - " & val.ToString)
            Next

            Return Lista.ToArray
        End Function
    End Class

End Namespace
