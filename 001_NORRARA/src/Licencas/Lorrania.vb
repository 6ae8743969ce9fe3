Namespace Licencas
    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class Lorrania
        Public Enum Revendas
            Nenhuma = 0
            Ulian = 1
            Oficial = 2
            RevendaPELTERIO = 3
            Torrovel = 4
        End Enum

        Public Enum Sistemas
            Nenhum = 0
            Quadatro = 1
            Homunk = 2
            FnCalc = 3
            NORRARA = 4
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
        ''' Where the numbers of 004's names come from (004's LicenseManager of the first commit):
        ''' Pro is 3 (IsEditionThreeOrFive is Pro or Plus, IsEditionAtLeastThree is &gt;= Pro);
        ''' Plus is 5 (IsEditionFive, IsEditionThreeOrFive) and Ultra 6 (IsEditionSix), the
        ''' editions LicenseCatalog gives its Imobilizado (CType(5)) and Estoque (CType(6), equal
        ''' only) screens and DatabaseSchema its tables (GetEdition() = 5, = 6). Business,
        ''' Corporativo and Fiscal are named only by LicenseCatalog's entries (catalog edition
        ''' &lt;= licensed edition, or equal when IsSpecial), so they are numbers above: Corporativo
        ''' is Pro (3), as the gate that shows its entries, VisualizarModulosCorporativos, is
        ''' IsAdvancedEdition (&gt;= Pro), its fiscal export opens only for Pro or Plus (myg) and its
        ''' two special (equal only) ICMS entries for exactly that edition;
        ''' Business and Fiscal stand on entries with no edition gate (Administracao, Cadastros),
        ''' so they are Basica (2), the lowest edition CheckAccessLevel lets in.
        ''' </summary>
        Public Enum EdicoesQuadatro
            Nenhuma = 0
            Basica = 2
            Profissional = 3
            Producao = 5
            Extintores = 6
            Basico = Basica
            Pro = Profissional
            Business = Basica
            Corporativo = Profissional
            Fiscal = Basica
            Plus = 5
            Ultra = 6
            PlantaoMedico = 12
            Terapeutica = 13
            Varejo = 14
            juridico_completo = 15
        End Enum

        ''' <summary>
        ''' Versões do Quadatro, em ordem crescente (os testes comparam com &gt;=).
        ''' </summary>
        Public Enum VersoesQuadatro
            Nenhuma = 0
            Quadatro1
            P3
            Quadatro4
            Quadatro7
            Quadatro8
            Plus
            Smart
            Lorrania
            Oblano
            Dratevik
        End Enum

        ''' <summary>
        ''' Tipos de usuário. Os valores 3 a 5 e 7 são os administrativos e o de configuração da licença.
        ''' </summary>
        Public Enum TiposUsuarios
            Usuario = 0
            UsuarioVendedor = 1
            Cliente = 2
            Administrador = 3
            AdminMaster = 4
            SuperMaster = 5
            Supervisor = 6
            UsuarioAdministrador = 7
            UsuarioAdminNovoRep = 8
            AdminRep = 9
            AdminSql = 10
            Administrador_Mestre = 11
            Administrador_da_Central = 12
            Administrador_da_Filial = 13
            Administrador_de_Contrato = 14
            Agente = 15
            SubAgente = 16
            Gestor = 17
            Motorista = 18
            Programador = 19
            Registo_Factemp = 20
            KioskFW = 21
            TerminalWEB = 22
            TerminalWM = 23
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
