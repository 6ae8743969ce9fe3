' Reads, writes and deletes address rows in the EndLocID table through the BaseDadosX given to the
' constructor, and resolves IBGE city codes. Every EndLocID method except ResolveCodigoIbgeById
' and GetCodigoIbgeByCidade keys on IdEstado, a number GetCodigoNumerico builds from a provider
' value, an entity value and an id. LoadEndereco, SaveEndereco, DeleteEndereco, GetAddressMemo and
' GetCidadeUfPais must therefore get the same three arguments to reach the same row.
' FillEnderecoByCep fills an address from a CEP through a NORRARA.Enderecos web lookup or a
' database query. The IBGE-code methods chain it with GetCodigoIbgeByCidadeUf, each later step
' running only when the earlier one produced no positive code.
<System.Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class EnderecoService

	''' <summary>
	''' Its numeric value becomes the two-character middle part of the IdEstado key in
	''' GetCodigoNumerico, so renumbering a member points existing callers at different EndLocID
	''' rows.
	''' </summary>
	Public Enum TipoEntidade
		Google = 0
		VBLIBS_Cep = 1
		' Kinds of entity the callers pass (the entity an address belongs to).
		Filial = 2
		FilialMatriz = 3
		Item = 4
		TodosSeguro = 5
		Empresa = 6
		' More kinds the program names; values continue the sequence.
		Avalista = 7
		Cadastro = 8
		Cliente = 9
		COLECAO = 10
		Conta = 11
		Contato = 12
		Contrato = 13
		Fornecedor = 14
		ListarVeiculos = 15
		Municipio = 16
		OrdemServico = 17
		Paciente = 18
		PedidoExhibition = 19
		PedidoNotebook = 20
		Pessoa = 21
		Propriedade = 22
		pteEntrega = 23
		Quadatro = 24
		Recurso = 25
		SemDataInicioFim = 26
		SemTitulo = 27
		TabelaPreco = 28
		tb_com_sttnat = 29
		teTodosEnderecos = 30
		Tipo1 = 31
		Titulo = 32
		todosWercsFC = 33
		Usuario_ContaEmpresa = 34
		VpVersao = 35
	End Enum

	''' <summary>
	''' Its numeric value becomes the leading part of the IdEstado key; no member has the value 3,
	''' and renumbering a member moves callers to other rows.
	''' </summary>
	Public Enum TipoRegistro
		CorreiosCEPLivre = 0
		CorreiosCepAnyData = 1
		LocalizeCepNet = 2
		HgBrasil = 4
		ApisBrasil = 5
		BrasilAPI = 6
		' Kinds of address the callers pass.
		Principal = 7
		Documento = 8
		DocumentoCodigo = 9
		DocumentoCodigoNumero = 10
		Todos = 11
		' More kinds the program names; values continue the sequence.
		Busca_Cod_User = 12
		Cobranca = 13
		Codigo = 14
		Comercial = 15
		Completo = 16
		desc_operacao = 17
		ecPrincipalEntrega = 18
		Endereco = 19
		Entrega = 20
		Exercicio = 21
		Filtro = 22
		IDProduto = 23
		IDTabelaPreco = 24
		Natureza = 25
		Nome = 26
		Normal = 27
		numero = 28
		Placa = 29
		Preco = 30
		PREFIXO = 31
		Residencial = 32
		seAtivo = 33
		semCodigo = 34
		SemInicial = 35
		Tabela = 36
		Tipo1 = 37
		VpRelease = 38
		xfReal = 39
	End Enum

	''' <summary>
	''' Used by every instance method; only the constructor sets it, keeping the reference the
	''' caller passes.
	''' </summary>
	Private BaseDados As NORRARA.Dados.BaseDadosX = Nothing

	Public Sub New(ByRef BD As NORRARA.Dados.BaseDadosX)
		Me.BaseDados = BD
	End Sub


#Region "Privadas"

	''' <summary>
	''' CStr on an enum gives its number, and the three parts are joined as text before conversion:
	''' BrasilAPI (6), Contrato (13) and IdMun 42 give "6" &amp; "13" &amp; "42", so 61342.
	''' </summary>
	Public Shared Function GetCodigoNumerico(ByVal IdMun As Integer, ByVal CodPais As TipoEntidade, ByVal IdProvedor As TipoRegistro) As Double
		Return CDbl(NORRARA.Formatacao.ImpZeros(CStr(IdProvedor), 1, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(CodPais), 2, False, True, False) & CStr(IdMun))
	End Function

	''' <summary>
	''' Builds a text key from cached string pieces around the same provider and entity parts as
	''' GetCodigoNumerico, followed by the state abbreviation; the id is not part of it.
	''' </summary>
	Public Shared Function BuildKeyString(ByVal SiglaUF As String, ByVal CodPais As TipoEntidade, ByVal IdProvedor As TipoRegistro) As String
		Return StringResources.GetCachedString(1276647865) & NORRARA.Formatacao.ImpZeros(CStr(IdProvedor), 1, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(CodPais), 2, False, True, False) & StringResources.GetCachedString(1276647817) & SiglaUF & StringResources.GetCachedString(1276647832)
	End Function

	''' <summary>
	''' Yields a quoted LIKE pattern matching any value that contains the entity's two-character
	''' code, with the database object's CarLike1 on both sides.
	''' </summary>
	Public Function FormatLikeFilter(ByVal CodPais As TipoEntidade) As String
		Return "'" & Me.BaseDados.CarLike1 & NORRARA.Formatacao.ImpZeros(CStr(CodPais), 2, False, True, False) & Me.BaseDados.CarLike1 & "'"
	End Function

	Public Function LoadEndereco(ByVal CodPais As TipoEntidade, ByVal IdMun As Integer, ByVal IdProvedor As TipoRegistro) As NORRARA.Enderecos.DadosEndereco
		Dim DadosEnd As NORRARA.Enderecos.DadosEndereco
		Dim Dados As NORRARA.Dados.Recordset = Nothing

		Dim Bd As NORRARA.Dados.BaseDadosX = Me.BaseDados
		Dim vScript As String = "SELECT *" & vbNewLine &
									  "FROM EndLocID" & vbNewLine &
									  "WHERE EndLocID.IdEstado = " & EnderecoService.GetCodigoNumerico(IdMun, CodPais, IdProvedor)
		Dim vErr As String = String.Empty

		' A positive result from TBExecutaSql counts as a found row; state and country are
		' upper-cased, the other fields are copied as read.
		If (Bd.TBExecutaSql(vScript, Dados, vErr, True, String.Empty, False) > 0) Then
			DadosEnd = New NORRARA.Enderecos.DadosEndereco() With {
					.Rua = Dados.ValueStr("Logradouro"),
					.Bairro = Dados.ValueStr("Bairro"),
					.Cidade = Dados.ValueStr("Cidade"),
					.CEP = Dados.ValueStr("CEP"),
					.UF = Dados.ValueStr("Estado").ToUpper,
					.Pais = Dados.ValueStr("Pais").ToUpper,
					.Obs = Dados.ValueStr("Obs"),
					.Numero = Dados.ValueStr("Numero"),
					.Complemento = Dados.ValueStr("Complemento"),
					.CodigoIBGE = Dados.ValueInteger("CodIBGE")
				}
		Else
			' With no row the result is whatever LimpaEndereco returns, the same reset
			' FillEnderecoByCep starts from.
			DadosEnd = NORRARA.Enderecos.LimpaEndereco()
		End If
		Return DadosEnd
	End Function

	Public Function GetLocationData(ByVal CodPais As TipoEntidade, ByVal IdCidade As Integer, ByVal IdProvedor As TipoRegistro) As FiscalTextWriter.Address
		Dim DadosEnd As NORRARA.Enderecos.DadosEndereco = Me.LoadEndereco(CodPais, IdCidade, IdProvedor)
		Dim Retorno As New FiscalTextWriter.Address
		Retorno.Street = DadosEnd.Rua
		Retorno.StateRegistration = DadosEnd.Numero
		Retorno.Complement = DadosEnd.Complemento
		Retorno.Neighborhood = DadosEnd.Bairro
		Retorno.ZipCode = DadosEnd.Cidade
		Retorno.State = DadosEnd.CEP
		Retorno.City = DadosEnd.UF
		Retorno.CityCode = DadosEnd.CodigoIBGE
		Retorno.Country = DadosEnd.Pais
		' The country code is not stored in EndLocID; it is looked up from the country text just
		' copied into Retorno.
		Retorno.CountryCode = Me.GetCodigoIbgeByField(Retorno.Country)
		Return Retorno
	End Function

	Public Function SaveEndereco(ByVal CodPais As TipoEntidade, ByVal IdMun As Integer, ByVal DadosEnd As NORRARA.Enderecos.DadosEndereco, ByVal IdProvedor As TipoRegistro) As Boolean
		Dim Bd As NORRARA.Dados.BaseDadosX = Me.BaseDados
		Dim Tabela As String = "EndLocID"
		' Campos and Valores are matched by position, eleven entries each, so a new column needs
		' an entry at the same index in both; the first field, named from the string resources,
		' receives the composite key.
		Dim Campos() As String = {StringResources.GetCachedString(1276644844), "Logradouro", "Bairro", "Cidade", "CEP", "Estado", "Pais", "Obs", "Numero", "Complemento", "CodIBGE"}
		Dim Valores() As Object = {EnderecoService.GetCodigoNumerico(IdMun, CodPais, IdProvedor), DadosEnd.Rua, DadosEnd.Bairro, DadosEnd.Cidade, DadosEnd.CEP, DadosEnd.UF, DadosEnd.Pais, DadosEnd.Obs, DadosEnd.Numero, DadosEnd.Complemento, DadosEnd.CodigoIBGE}
		' The condition uses the same key that is written, so TBGravaRegistro targets the one row
		' for this provider, entity and id.
		Dim Condicao As String = "IdEstado = " & EnderecoService.GetCodigoNumerico(IdMun, CodPais, IdProvedor)
		Dim BO As Boolean = False
		Dim BAtual As Boolean = True
		Dim vMensagAtual As String = "Serviços de Localidades ATUALIZADO!"
		Dim vMensagNova As String = "Serviços de Localidades CADASTRADO!"
		Dim BAtualiza As Boolean = True
		Dim BInclui As Boolean = False
		Dim BInclCon As Boolean = False
		Dim Sugestao As String = String.Empty
		Dim vIdReg As String = String.Empty

		Return Bd.TBGravaRegistro(Tabela, Campos, Valores, Condicao, BO, BAtual, vMensagAtual, vMensagNova, BAtualiza, BInclui, BInclCon, Sugestao, vIdReg)
	End Function

	Public Function GetAddressMemo(ByVal IdCidade As Integer, ByVal CodPais As TipoEntidade, ByVal IdProvedor As TipoRegistro, ByVal OmitePais As Boolean, ByVal VirgulaEstado As Boolean) As String
		Dim strEnd As String
		Dim Dados As NORRARA.Dados.Recordset = Nothing

		Dim Bd As NORRARA.Dados.BaseDadosX = Me.BaseDados
		Dim vScript As String = "SELECT *" & vbNewLine &
									  "FROM EndLocID" & vbNewLine &
									  "WHERE EndLocID.IdEstado = " & EnderecoService.GetCodigoNumerico(IdCidade, CodPais, IdProvedor)
		Dim vErr As String = String.Empty

		If (Bd.TBExecutaSql(vScript, Dados, vErr, True, String.Empty, False) > 0) Then
			' MontaEnderecoMemo builds a memo with vbNewLine breaks and the outer Replace joins
			' its lines with ", " into one line; an empty country is passed when OmitePais is set,
			' so it drops out.
			strEnd = Replace(NORRARA.Enderecos.MontaEnderecoMemo(Dados.ValueStr("Logradouro"), Dados.ValueStr("Numero"), Dados.ValueStr("Complemento"), Dados.ValueStr("Bairro"), Dados.ValueStr("Cidade"), Dados.ValueStr("Estado"), Dados.ValueStr("CEP"), If(OmitePais, String.Empty, Dados.ValueStr("Pais")), ", ", VirgulaEstado, vbNewLine), vbNewLine, ", ", 1, -1)
		Else
			strEnd = String.Empty
		End If
		Dados = Nothing
		' Returns an empty string when no row matched.
		Return Trim(strEnd)
	End Function

	Public Function GetCidadeUfPais(ByVal IdCidade As Integer, ByVal CodPais As TipoEntidade, ByVal IdProvedor As TipoRegistro) As String
		Dim strEnd As String
		Dim Dados As NORRARA.Dados.Recordset = Nothing

		Dim Bd As NORRARA.Dados.BaseDadosX = Me.BaseDados
		Dim vScript As String = "SELECT * " & vbNewLine &
									  "FROM EndLocID" & vbNewLine &
									  "WHERE EndLocID.IdEstado = " & EnderecoService.GetCodigoNumerico(IdCidade, CodPais, IdProvedor)
		Dim vErr As String = String.Empty

		If (Bd.TBExecutaSql(vScript, Dados, vErr, True, String.Empty, False) > 0) Then
			' Only state and country are upper-cased: Campinas, sp and Brasil give "Campinas - SP
			' - BRASIL".
			strEnd = Dados.ValueStr("Cidade") & " - " & UCase(Dados.ValueStr("Estado") & " - " & Dados.ValueStr("Pais"))
		Else
			strEnd = String.Empty
		End If
		Dados = Nothing
		Return Trim(strEnd)
	End Function

	Public Function DeleteEndereco(ByVal CodPais As TipoEntidade, ByVal IdMun As Integer, ByVal IdProvedor As TipoRegistro) As Boolean
		Dim Bd As NORRARA.Dados.BaseDadosX = Me.BaseDados
		Dim vTabela As String = "EndLocID"
		' Deletes by the same composite key that LoadEndereco and SaveEndereco use.
		Dim vCondicao As String = "IdEstado = " & EnderecoService.GetCodigoNumerico(IdMun, CodPais, IdProvedor)
		Dim vPermiteReativar As Boolean = False
		Dim vPerguntaSim As Boolean = False
		Dim vLogExclu As Boolean = False
		Dim vMensagExcluir As String = "Serviços de Localidades EXCLUÍDO"
		Dim vMensagReativar As String = String.Empty
		Dim vErr As String = String.Empty

		Return Bd.TBApagaRegistro(vTabela, vCondicao, vPermiteReativar, vPerguntaSim, vLogExclu, vMensagExcluir, vMensagReativar, vErr)
	End Function

	''' <summary>
	''' Reads one field through TBLerCampoTabela, with the argument as a quoted literal whose single
	''' quotes are doubled; a blank argument and a blank result both yield the same cached default
	''' text.
	''' </summary>
	Public Function LookupFieldByCep(ByVal CodPais As String) As String
		Dim Dados As String = String.Empty

		If (Trim(CodPais) = String.Empty) Then
			Dados = StringResources.GetCachedString(1276651145)
		Else
			Dados = Me.BaseDados.TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276651162), StringResources.GetCachedString(1276648071) & Replace(CodPais, "'", "''") & "'", False)
		End If

		If (Trim(Dados) = String.Empty) Then
			Dados = StringResources.GetCachedString(1276651145)
		End If

		Return Dados
	End Function

	''' <summary>
	''' Atualiza os dados referente ao Local pelo CEP.
	''' </summary>
	''' <param name="DadosEnd">Retorna os dados referente ao Local (Rua, Bairro, Cidade).</param>
	''' <param name="CEP">CEP a buscar os dados do Local.</param>
	''' <param name="BuscarNaInternet">Marcar a opção para buscar na Internet os dados referente ao Local.</param>
	''' <param name="Mensar">Mensagem de erro (Ela é exibida somente se a opção Msg estiver marcada para true)</param>
	''' <returns>Se encontrar os dados referente ao local retornar True, caso contrário retornar False.</returns>
	Public Function FillEnderecoByCep(ByRef DadosEnd As NORRARA.Enderecos.DadosEndereco, ByVal CEP As String, ByVal BuscarNaInternet As Boolean, ByVal Msg As Boolean, ByRef Mensar As String) As Boolean
		' Reset first, so that on every False return the caller gets the LimpaEndereco state
		' rather than earlier data.
		DadosEnd = NORRARA.Enderecos.LimpaEndereco()
		' Only digits are kept and ImpZeros gets width 8, so "13.010-111" and "13010111" produce
		' the same lookup value.
		CEP = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(CEP, False), 8, False, True, False)
		If BuscarNaInternet Then
			Mensar = String.Empty

			' Mensar is cleared first so it holds only this lookup's message; it is shown in a
			' message box only when Msg is True and is returned either way.
			If (NORRARA.Enderecos.BuscarEnderecoWeb(DadosEnd, CEP, Mensar) = False) Then
				If (Msg = True) Then
					NORRARA.Geral.MsgBox(Mensar, MsgBoxStyle.Information, String.Empty)
				End If
				NORRARA.Visual.Forms.DoEvents()
				Return False
			Else
				NORRARA.Visual.Forms.DoEvents()
				Return True
			End If
		Else
			Dim Dados As NORRARA.Dados.Recordset = Nothing

			Dim Bd As NORRARA.Dados.BaseDadosX = Me.BaseDados
			Dim vScript As String = StringResources.GetCachedString(1276651239) & CEP & "'"
			Dim vErr As String = String.Empty

			If (Bd.TBExecutaSql(vScript, Dados, vErr, True, String.Empty, False) > 0) Then
				' On the local path Numero and Complemento are not read and keep their reset
				' values.
				DadosEnd.Rua = Dados.ValueStr("Logradouro")
				DadosEnd.Bairro = Dados.ValueStr("Bairro")
				DadosEnd.Cidade = Dados.ValueStr("Cidade")
				DadosEnd.CEP = Dados.ValueStr("CEP")
				DadosEnd.UF = Dados.ValueStr("Estado")
				DadosEnd.Pais = NORRARA.Enderecos.ProcessaSiglaPais(Dados.ValueStr("Pais"))
				DadosEnd.Obs = Dados.ValueStr("Obs")
				DadosEnd.CodigoIBGE = Dados.ValueInteger("CodIBGE")

				' A missing city or state is copied from the EndLocID row that LoadEndereco finds
				' for entity Google, id 1 and provider CorreiosCepAnyData; fields that were read
				' are kept.
				If (DadosEnd.Cidade = String.Empty) OrElse (DadosEnd.UF = String.Empty) Then
					Dim vPais As NORRARA.Enderecos.DadosEndereco = Me.LoadEndereco(TipoEntidade.Google, 1, TipoRegistro.CorreiosCepAnyData)

					If (DadosEnd.Cidade = String.Empty) Then
						DadosEnd.Cidade = vPais.Cidade
					End If
					If (DadosEnd.UF = String.Empty) Then
						DadosEnd.UF = vPais.UF
					End If
					vPais = Nothing
				End If
				Dados = Nothing
				NORRARA.Visual.Forms.DoEvents()
				Return True
			End If
			' The local path with no row returns False and leaves Mensar untouched.
			Dados = Nothing
			Return False
		End If
	End Function

	''' <summary>
	''' Retorna o Código do IBGE da cidade informada.
	''' </summary>
	''' <param name="Cidade">Nome da cidade a buscar o código.</param>
	''' <param name="UF">Sigla do estado.</param>
	''' <param name="BuscarNaInternet">Marcar a opção para buscar na Internet o Código do IBGE.</param>
	''' <param name="Mensar">Mensagem de erro da busca na Internet.</param>
	Public Function GetCodigoIbgeByCidadeUf(ByVal Cidade As String, ByVal UF As String, ByVal BuscarNaInternet As Boolean, Optional ByRef Mensar As String = "") As Integer
		' Both values are trimmed and lower-cased before either lookup, so the web search and the
		' SQL both receive lower-case text.
		UF = LCase(Trim(UF))
		Cidade = LCase(Trim(Cidade))

		' A blank state or city returns 0 without any lookup.
		If ((UF = String.Empty) Or (Cidade = String.Empty)) Then
			Return 0
		Else
			If (BuscarNaInternet = True) Then
				Return NORRARA.Enderecos.BuscarCodigoIBGEWeb(UF, Cidade, Mensar)
			Else
				Dim Dados As NORRARA.Dados.Recordset = Nothing
				Dim Cod As Integer = 0

				Dim Bd As NORRARA.Dados.BaseDadosX = Me.BaseDados
				' Looks in EndereSrv, not EndLocID; quotes are doubled, so "d'oeste" is sent as
				' 'd''oeste' and stays one literal.
				Dim vScript As String = "SELECT CodIBGE FROM EndereSrv WHERE Cidade = '" & Replace(Cidade, "'", "''") & "' AND Estado = '" & Replace(UF, "'", "''") & "'"
				Dim vErr As String = String.Empty

				' With no row Cod stays 0, the not-found value the callers test for.
				If (Bd.TBExecutaSql(vScript, Dados, vErr, True, String.Empty, False) > 0) Then
					Cod = Dados.ValueInteger("CodIBGE")
				End If
				NORRARA.Visual.Forms.DoEvents()
				Dados = Nothing
				Return Cod
			End If
		End If
	End Function

	''' <summary>
	''' Retorna o Código do IBGE da cidade informada.
	''' </summary>
	''' <param name="CEP">CEP da cidade o qual deseja buscar o Código do IBGE.</param>
	''' <param name="IBuscarNaInternet">Marcar a opção para buscar na Internet o Código do IBGE.</param>
	Public Function ResolveCodigoIbgeByCep(ByVal CEP As String, ByVal IBuscarNaInternet As Boolean) As Integer
		' Only digits are kept; a CEP with none returns 0.
		CEP = NORRARA.Formatacao.So_Numeros(CEP, False)
		If (CEP = String.Empty) Then
			Return 0
		Else
			Dim NEndereco As NORRARA.Enderecos.DadosEndereco = NORRARA.Enderecos.LimpaEndereco()
			Dim CEPO As String = CEP
			Dim IBuscaNav As Boolean = IBuscarNaInternet
			Dim Bmsg As Boolean = False
			Dim Msg As String = String.Empty
			' Messages are suppressed. The same internet flag drives the CEP lookup and the
			' city/state lookup that follows, and any IBGE code the CEP lookup filled is not used.
			If (Me.FillEnderecoByCep(NEndereco, CEPO, IBuscaNav, Bmsg, Msg)) Then
				NORRARA.Visual.Forms.DoEvents()
				Dim IUF As String = NEndereco.UF
				Dim ICidade As String = NEndereco.Cidade
				Dim IBuscarnaIN As Boolean = IBuscarNaInternet
				Msg = String.Empty
				Return Me.GetCodigoIbgeByCidadeUf(ICidade, IUF, IBuscarnaIN, Msg)
			Else
				NORRARA.Visual.Forms.DoEvents()
				Return 0
			End If
		End If
	End Function

	''' <summary>
	''' Looks up a field by country text and converts it with NORRARA.Numeros.Val and CInt;
	''' GetLocationData uses the result as CountryCode.
	''' </summary>
	Public Function GetCodigoIbgeByField(ByVal Pais As String) As Integer
		Return CInt(NORRARA.Numeros.Val(Me.BaseDados.TBLerCampoTabela(StringResources.GetCachedString(1276651124), StringResources.GetCachedString(1276651162), StringResources.GetCachedString(1276648071) & Replace(Pais, "'", "''") & "'", False)))
	End Function

	''' <summary>
	''' Takes an already composed IdEstado key rather than building one with GetCodigoNumerico.
	''' </summary>
	Public Function ResolveCodigoIbgeById(ByVal IdCidade As Double) As Integer
		Dim Dados As NORRARA.Dados.Recordset = Nothing

		Dim Bd As NORRARA.Dados.BaseDadosX = Me.BaseDados
		Dim vScript As String = "SELECT *" & vbNewLine &
									  "FROM EndLocID" & vbNewLine &
									  "WHERE EndLocID.IdEstado = " & NORRARA.Numeros.Val(CStr(IdCidade))
		Dim CodAutoCAD As Integer
		Dim vErr As String = String.Empty

		If (Bd.TBExecutaSql(vScript, Dados, vErr, True, String.Empty, False) > 0) Then
			CodAutoCAD = Dados.ValueInteger("CodIBGE")

			' A stored code above zero is returned at once; otherwise the row's CEP and then its
			' city and state are tried on the web, each only while the code is not positive.
			If (CodAutoCAD > 0) Then
				Dados = Nothing
				Return CodAutoCAD
			Else
				Dim EndDB As New NORRARA.Enderecos.DadosEndereco
				Dim BNaWeb As Boolean = True
				Dim BMsg As Boolean = False
				Dim vMensage As String = String.Empty

				' The stored CEP is normalized as FillEnderecoByCep does; Dados is kept open
				' because the city/state fallback below still reads this row.
				Dim vCEP As String = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(Dados.ValueStr("CEP"), False), 8, False, True, False)

				If (Me.FillEnderecoByCep(EndDB, vCEP, BNaWeb, BMsg, vMensage) = True) Then
					CodAutoCAD = EndDB.CodigoIBGE
				End If

				If (CodAutoCAD <= 0) Then
					Dim vUF As String = Dados.ValueStr("Estado")
					Dim vCidade As String = CStr(Dados.Value("Cidade"))
					Dim vBuscaWeb As Boolean = True
					Dim vMsg As String = String.Empty

					CodAutoCAD = Me.GetCodigoIbgeByCidadeUf(vCidade, vUF, vBuscaWeb, vMsg)
				End If
				Dados = Nothing

				Return CodAutoCAD

			End If
		Else
			Dados = Nothing
			Return 0
		End If
	End Function

	Public Function GetCodigoIbgeByCidade(ByVal Cidade As String) As Integer
		Dim CodAutoCAD As Integer

		If ((Cidade Is Nothing) OrElse (Cidade.Length = 0)) Then
			Return 0
		Else
			' Trimmed and upper-cased to match UPPER(Cidade) in the SQL, so stored names in any
			' case compare equal.
			Cidade = Cidade.Trim.ToUpper()
			Dim Dados As NORRARA.Dados.Recordset = Nothing

			Dim Bd As NORRARA.Dados.BaseDadosX = Me.BaseDados
			Dim vScript As String = "SELECT CodIBGE FROM EndLocID WHERE UPPER(Cidade) = '" & Replace(Cidade, "'", "''") & "'"
			Dim vErr As String = String.Empty

			If (Bd.TBExecutaSql(vScript, Dados, vErr, True, String.Empty, False) > 0) Then
				CodAutoCAD = Dados.ValueInteger("CodIBGE")
				Dados = Nothing

				If (CodAutoCAD > 0) Then
					Return CodAutoCAD
				Else
					' A row with no positive code falls through to GetCodigoIbgeByCidadeUf with
					' the web lookup on and an empty state.
					Dim cidadeWeb As String = Cidade
					Dim Uf As String = String.Empty
					Dim BBuscaNaWeb As Boolean = True
					Dim ErrWE As String = String.Empty

					Return Me.GetCodigoIbgeByCidadeUf(cidadeWeb, Uf, BBuscaNaWeb, ErrWE)
				End If
			Else
				Dados = Nothing
				Return 0
			End If
		End If
	End Function

#End Region	'Privadas

End Class
