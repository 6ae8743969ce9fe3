' Names files embedded in this assembly and wraps the NORRARA.Recursos loaders that read them as
' streams, files, images, icons, bytes or text. Each wrapper first passes the name through
' ComExtensaoPng and then hands over Assembly.GetExecutingAssembly, which is this library whatever
' assembly calls in. User images are numbered resources named Usuarios, a dot and a formatted
' index. ImagensUsuarios loads all of them into an ImageList, and RetornaImagemUsuario_X fetches a
' single one. ImagemTelaBemVindoRufusQuadatro picks the welcome-screen logo from a reseller value.
Imports System.Drawing
Imports System.Reflection

Namespace ResLib

    ''' <summary>
    ''' Resolves resource names to files embedded in this library's assembly. Every lookup passes
    ''' the name through ComExtensaoPng first, which appends ".png" when the name has no dot. That is why most
    ''' constants below have no extension and only the non-PNG ones carry their own.
    ''' </summary>
    Public Class AppResLib

#Region " Constantes Públicas "

#Region " DADOS GERAIS USUÁRIOS "

        ''' <summary>
        ''' Upper bound of the loop in ImagensUsuarios, which requests every index from 1 up to this
        ''' value. Raising it needs a matching numbered user resource embedded for each new index.
        ''' </summary>
        Public Const vTotal_ImagensUsuarios As Integer = 31
        ''' <summary>
        ''' Prefix of both the user-image resource names and their ImageList keys. Each name is this
        ''' prefix, then D_S, then the number formatted by ImpZeros with width argument 3.
        ''' </summary>
        Public Const vImg_Usuarios As String = "Usuarios"
        ''' <summary>
        ''' Separator between the user-image prefix and its number. Because it is a dot,
        ''' ComExtensaoPng treats every user-image name as already having an extension and appends
        ''' nothing.
        ''' </summary>
        Private Const D_S As String = "."
        ''' <summary>
        ''' Used only as the key prefix of the extra ImageList entry. Nothing here loads a resource
        ''' by this name.
        ''' </summary>
        Public Const vImg_Usuario_X As String = "Usuario_"

#End Region

        ''' <summary>
        ''' Already has a dot, so ComExtensaoPng leaves it unchanged. ImagensUsuarios also loads it as the icon
        ''' for that extra entry.
        ''' </summary>
        Public Const vImg_Logo_Inicia As String = "logo_inicia.png"
        ''' <summary>
        ''' JPEG rather than PNG. Its dot keeps the .jpg, so RecImagem requests exactly
        ''' logo_sobre.jpg.
        ''' </summary>
        Public Const vImg_Logo_Sobre As String = "logo_sobre.jpg"
        Public Const vImg_Logo_TelaBemVindo As String = "logo_telabemvindo.png"
        Public Const vImg_Logo_TelaBemVindo_Revenda_Pelterio As String = "logo_telabemvindo_revenda_pelterio.png"
        Public Const vImg_Logo_ProjetoQuadatro As String = "logo_projetolemure.png"
        Public Const vImg_Logo_Faixa As String = "logo_faixa.png"
        ''' <summary>
        ''' The form_ values have no dot, so each is requested with .png appended: vImg_Form_logon
        ''' is looked up as form_logon.png.
        ''' </summary>
        Public Const vImg_Form_basedados As String = "form_basedados"
        Public Const vImg_Form_cadastros As String = "form_cadastros"
        Public Const vImg_Form_consultas As String = "form_consultas"
        Public Const vImg_Form_digitacao_ou_terminal As String = "form_digitacao_ou_terminal"
        Public Const vImg_Form_email As String = "form_email"
        Public Const vImg_Form_empresa As String = "form_empresa"
        Public Const vImg_Form_ferramentas As String = "form_ferramentas"
        Public Const vImg_Form_ferramentasbasedados As String = "form_ferramentasbasedados"
        Public Const vImg_Form_geolocalizacao As String = "form_geolocalizacao"
        Public Const vImg_Form_graficos As String = "form_graficos"
        Public Const vImg_Form_integracao As String = "form_integracao"
        Public Const vImg_Form_integracao_entrada As String = "form_integracao_entrada"
        Public Const vImg_Form_integracao_saida As String = "form_integracao_saida"
        Public Const vImg_Form_quadatro As String = "form_quadatro"
        ''' <summary>
        ''' Lookups use only the string value, not the constant's name, so this resolves to
        ''' form_lemurebackup.png.
        ''' </summary>
        Public Const vImg_Form_quadatroBackup As String = "form_lemurebackup"
        Public Const vImg_Form_quadatroRepVendas As String = "form_lemurerepvendas"
        Public Const vImg_Form_logon As String = "form_logon"
        Public Const vImg_Form_pesqrapida As String = "form_pesqrapida"
        Public Const vImg_Form_seguranca As String = "form_seguranca"
        Public Const vImg_Form_selecao_ou_opcao As String = "form_selecao_ou_opcao"
        Public Const vImg_Form_impressora As String = "form_impressora"
        ''' <summary>
        ''' The dot makes ComExtensaoPng leave this name untouched, so the "%1" marker and the ".BMP" extension
        ''' pass through exactly as written.
        ''' </summary>
        Public Const vImg_LogoEtiquetaArgoX As String = "LogoEtiquetaArgoX%1.BMP"
        ''' <summary>
        ''' Full file names ending in .png. ComExtensaoPng returns them unchanged, and the hyphens
        ''' pass through as written.
        ''' </summary>
        Public Const vImg_pm_rs_caxias_logo As String = "pm-rs-caxias-logo.png"
        Public Const vImg_pm_rs_caxias_logocor As String = "pm-rs-caxias-logo-cor.png"
        ''' <summary>
        ''' Non-image resources keep their own extension because ComExtensaoPng only adds ".png" to names
        ''' without a dot.
        ''' </summary>
        Public Const vStr_pm_rs_caxias_ata As String = "pm-rs-caxias-ata.html"
        Public Const vStr_pm_rs_caxias_historico As String = "pm-rs-caxias-historico.html"
        ''' <summary>
        ''' HTML templates keep their .htm extension. Written without it, the name would be
        ''' requested as ModeloBoletos.png instead.
        ''' </summary>
        Public Const vArquivo_ModeloBoletos As String = "ModeloBoletos.htm"
        Public Const vArquivo_ModeloBoletosCarne As String = "ModeloBoletosCarne.htm"
        ''' <summary>
        ''' ComExtensaoPng changes no case, so these uppercase names and .JPG extensions reach the
        ''' NORRARA loaders exactly as spelled.
        ''' </summary>
        Public Const vImg_Boletos_BanrisulLogo As String = "BOLETOS_LOGO_BANRISUL.JPG"
        Public Const vImg_Boletos_CEFLogo As String = "BOLETOS_LOGO_CEF.JPG"
        Public Const vImg_Boletos_BradescoLogo As String = "BOLETOS_LOGO_BRADESCO.JPG"
        Public Const vImg_Boletos_BBLogo As String = "BOLETOS_LOGO_BB.JPG"
        Public Const vImg_Boletos_ItauLogo As String = "BOLETOS_LOGO_ITAU.JPG"
        Public Const vImg_Boletos_SantanderLogo As String = "BOLETOS_LOGO_SANTANDER.JPG"
        Public Const vImg_Boletos_BancoISO9001 As String = "BOLETOS_BANCO_ISO9001.JPG"
        ''' <summary>
        ''' From here most values have no dot and resolve to the value plus .png. For example,
        ''' vImg_Perigo is requested as Perigo.png.
        ''' </summary>
        Public Const vImg_Perigo As String = "Perigo"
        ''' <summary>
        ''' No case folding happens before lookup, so lowercase pasta is a separate name from
        ''' PastaGrande and PastaPeq: they become pasta.png, PastaGrande.png and PastaPeq.png.
        ''' </summary>
        Public Const vImg_Pasta As String = "pasta"
        Public Const vImg_AdicionarObs As String = "AdicionarObs"
        Public Const vImg_BaseDados As String = "BaseDados"
        Public Const vImg_Favoritos As String = "Favoritos"
        Public Const vImg_Ferramentas As String = "Ferramentas"
        Public Const vImg_Config As String = "Config"
        ''' <summary>
        ''' Underscores are kept, so this becomes Icone_Padrao_Registros.png.
        ''' </summary>
        Public Const vImg_IconePadraoRegistros As String = "Icone_Padrao_Registros"
        Public Const vImg_Caixa As String = "Caixa"
        Public Const vImg_IconePadraoRecursos As String = "icone_padrao_recursos"
        ''' <summary>
        ''' A separate name from vImg_IconePadraoRecursos. It resolves to
        ''' icone_padrao_recursosPeq.png.
        ''' </summary>
        Public Const vImg_IconePadraoRecursosPeq As String = "icone_padrao_recursosPeq"
        Public Const vImg_BemVindo As String = "BemVindo"
        Public Const vImg_Quadatro As String = "Quadatro"
        Public Const vImg_Enderecos As String = "Enderecos"
        Public Const vImg_GeradorEtiquetas As String = "Gerador_Etiquetas"
        Public Const vImg_TiposAnimais As String = "Tipos_Animais"
        Public Const vImg_RacasAnimais As String = "Racas_Animais"
        Public Const vImg_Animais As String = "Animais"
        Public Const vImg_AtendimentosVet As String = "Atendimentos_Veterinarios"
        ''' <summary>
        ''' Lowercase values resolve as written plus .png, for example tipos_quartos.png.
        ''' </summary>
        Public Const vImg_Quartos As String = "quartos"
        Public Const vImg_TiposQuartos As String = "tipos_quartos"
        Public Const vImg_RegistroHospedes As String = "registro_hospedes"
        Public Const vImg_Comandas As String = "comandas"
        Public Const vImg_MapaOcupacao As String = "ocupacao"
        Public Const vImg_Empresa As String = "Empresa"
        Public Const vImg_Unidades As String = "Unidades"
        Public Const vImg_Obs As String = "Obs"
        Public Const vImg_Permissoes As String = "Permissoes"
        ''' <summary>
        ''' The value differs from the constant name: vImg_OpcoesGerais requests
        ''' OpcoesCadastros.png.
        ''' </summary>
        Public Const vImg_OpcoesGerais As String = "OpcoesCadastros"
        Public Const vImg_Ativar_Tela As String = "Ativar_Tela"
        Public Const vImg_Fechar_Tela As String = "Fechar_Tela"
        Public Const vImg_Clonar_Tela As String = "Clonar_Tela"
        Public Const vImg_AtualizaBancoDados As String = "AtualizaBancoDados"
        Public Const vImg_BaseDadosGrande As String = "BaseDadosGrande"
        Public Const vImg_OpcoesBaseDados As String = "OpcoesBaseDados"
        Public Const vImg_Ocultar As String = "Ocultar"
        Public Const vImg_Consultar As String = "Consultar"
        Public Const vImg_Ajuda As String = "Ajuda"
        Public Const vImg_Abrir As String = "Abrir"
        Public Const vImg_PastaGrande As String = "PastaGrande"
        Public Const vImg_Notificacoes As String = "Notificacoes"
        Public Const vImg_Sair As String = "Sair"
        Public Const vImg_TemAnexos As String = "TemAnexos"
        Public Const vImg_Imprimir As String = "Imprimir"
        Public Const vImg_GerenciadorEmissao As String = "GerenciadorEmissao"
        Public Const vImg_Impressora_Padrao As String = "Impressora_Padrao"
        Public Const vImg_ConverteNulos As String = "ConverteNulos"
        Public Const vImg_RepararBanco As String = "RepararBanco"
        Public Const vImg_CompactarBanco As String = "CompactarBanco"
        Public Const vImg_SenhaBanco As String = "SenhaBanco"
        Public Const vImg_Senha As String = "Senha"
        Public Const vImg_TabelasPadroes As String = "TabelasPadroes"
        Public Const vImg_Sino As String = "Sino"
        Public Const vImg_EventoPlanoTarefas As String = "EventoPlanoTarefas"
        Public Const vImg_PlanoTarefas As String = "PlanoTarefas"
        Public Const vImg_AgendaTelefonica As String = "AgendaTelefonica"
        Public Const vImg_TabelaConversao As String = "TabelaConversao"
        Public Const vImg_NFe As String = "NFe"
        ''' <summary>
        ''' Carries its own .jpg, unlike vImg_NFe and vImg_NFCe next to it, which are requested as
        ''' NFe.png and NFCe.png.
        ''' </summary>
        Public Const vImg_NFCeLogo As String = "logo-nfce.jpg"
        Public Const vImg_NFSe As String = "NFSe"
        Public Const vImg_NFCe As String = "NFCe"
        Public Const vImg_NFePeq As String = "NFePeq"
        Public Const vImg_NFCePeq As String = "NFCePeq"
        Public Const vImg_NFSePeq As String = "NFSePeq"
        Public Const vImg_IntegracaoRepVendas As String = "IntegracaoRepVendas"
        ''' <summary>
        ''' Carries ".png" explicitly. Without it, ComExtensaoPng would append the same suffix, so both forms
        ''' resolve to the same resource.
        ''' </summary>
        Public Const vImg_BaixarDados As String = "BaixarDados.png"
        ''' <summary>
        ''' Explicit .png, like vImg_BaixarDados, so the name reaches the loaders unchanged.
        ''' </summary>
        Public Const vImg_EnviarPedidos As String = "EnviarPedidos.png"
        Public Const vImg_IntegracaoContabil As String = "IntegracaoContabil"
        Public Const vImg_LogEventos As String = "LogEventos"
        Public Const vImg_MovEstoque As String = "MovEstoque"
        Public Const vImg_Selecionar As String = "Selecionar"
        Public Const vImg_Email As String = "Email"
        Public Const vImg_Graficos As String = "Graficos"
        Public Const vImg_BloqueioSistema As String = "BloqueioSistema"
        Public Const vImg_ChequesEmissao As String = "ChequesEmissao"
        Public Const vImg_ChequesRecebimento As String = "ChequesRecebimento"
        ''' <summary>
        ''' Through this constant, callers get IBPT.png.
        ''' </summary>
        Public Const vImg_ImportarIBPT As String = "IBPT"
        Public Const vImg_Alerta As String = "Alerta"
        Public Const vImg_Etiquetas As String = "Etiquetas"
        Public Const vImg_Contratos As String = "Contratos"
        Public Const vImg_TiposContratos As String = "TiposContratos"
        Public Const vImg_Carteiras As String = "Carteiras"
        Public Const vImg_GeraContratos As String = "Gera_Contratos"
        Public Const vImg_AlteracaoPrecos As String = "AlteracaoPrecos"
        Public Const vImg_ReversaoContratos As String = "Reversao_Contratos"
        Public Const vImg_TabelaNotas As String = "TabelaNotas"
        Public Const vImg_ReqMaterial As String = "Requisicao_Material"
        Public Const vImg_FolhaPgto As String = "FolhaPgto"
        Public Const vImg_ControleES_Veiculos As String = "ControleES_Veiculos"
        Public Const vImg_Comissoes As String = "Comissoes"
        Public Const vImg_RegrasComissoes As String = "RegrasComissoes"
        Public Const vImg_RegrasImpostos As String = "RegrasImpostos"
        Public Const vImg_UFs As String = "UFs"
        Public Const vImg_Cargos As String = "Cargos"
        Public Const vImg_Kits As String = "Kits"
        Public Const vImg_Funcionarios As String = "Funcionarios"
        Public Const vImg_Setores As String = "Setores"
        Public Const vImg_CodigoBarras As String = "CodigoBarras"
        Public Const vImg_Repres As String = "Repres"
        Public Const vImg_Bancos As String = "Bancos"
        Public Const vImg_RemessaBancos As String = "RemessaBancos"
        Public Const vImg_RetornoBancos As String = "RetornoBancos"
        Public Const vImg_GruposTerceiros As String = "GruposTerceiros"
        Public Const vImg_Terceiros As String = "Terceiros"
        Public Const vImg_ArgoX As String = "ArgoX"
        ''' <summary>
        ''' Keeps its .png. vImg_ArgoX above has no dot and becomes ArgoX.png, so the two names stay
        ''' distinct.
        ''' </summary>
        Public Const vImg_LogoArgoX As String = "LogoArgoX.png"
        Public Const vImg_EnviarEmail As String = "EnviarEmail.png"
        Public Const vImg_Grupos As String = "Grupos"
        Public Const vImg_Linhas As String = "Linhas"
        Public Const vImg_CFs As String = "CFs"
        Public Const vImg_AgrupamentoCFs As String = "AgrupamentoCFs"
        Public Const vImg_Produtos As String = "Produtos"
        Public Const vImg_EstruturaProdutos As String = "Estruturas_Produtos"
        Public Const vImg_LotesEntrada As String = "Lotes_Entrada"
        Public Const vImg_ProdTerc As String = "ProdTerc"
        Public Const vImg_Operacoes As String = "Operacoes"
        Public Const vImg_RegistroOperacoes As String = "RegistroOperacoes"
        Public Const vImg_OperacoesAndamento As String = "OperacoesAndamento"
        Public Const vImg_DivMaquinas As String = "DivMaquinas"
        Public Const vImg_Maquinas As String = "Maquinas"
        Public Const vImg_Manutencoes As String = "Manutencoes"
        Public Const vImg_Roteiros As String = "Roteiros"
        Public Const vImg_OrdProducao As String = "OrdProducao"
        Public Const vImg_Diarias As String = "Diarias"
        Public Const vImg_DiarioObras As String = "DiarioObras"
        Public Const vImg_OrcaVenda As String = "OrcaVenda"
        Public Const vImg_VendaAvulsa As String = "Venda_Avulsa"
        Public Const vImg_CompraAvulsa As String = "Compra_Avulsa"
        Public Const vImg_QuadatroRepVendas As String = "QuadatroRepVendas"
        Public Const vImg_ListaPrecos As String = "ListaPrecos"
        Public Const vImg_OrcaCompra As String = "OrcaCompra"
        Public Const vImg_PediVenda As String = "PediVenda"
        Public Const vImg_PediVendaRascunho As String = "PediVendaRascunho"
        Public Const vImg_HistoricoPediVenda As String = "HistoricoPediVenda"
        Public Const vImg_PerfilVenda As String = "PerfilVenda"
        Public Const vImg_PediCompra As String = "PediCompra"
        Public Const vImg_TitulosEmissao As String = "TitulosEmissao"
        ''' <summary>
        ''' The value is TitulosReceb, so the resource requested is TitulosReceb.png.
        ''' </summary>
        Public Const vImg_TitulosTerc As String = "TitulosReceb"
        Public Const vImg_RecibosEmissao As String = "RecibosEmissao"
        Public Const vImg_AvisoPendencias As String = "AvisoPendencias"
        Public Const vImg_NotasFiscais_Emissao As String = "NotasFiscais_Emissao"
        Public Const vImg_FuncoesNFe As String = "FuncoesNFe"
        Public Const vImg_NotasFiscais_Terceiros As String = "NotasFiscais_Receb"
        Public Const vImg_Arquivos As String = "Arquivos"
        Public Const vImg_ArqCRVA As String = "ArqCRVA"
        Public Const vImg_VistoriasCRVA As String = "VistoriasCRVA"
        Public Const vImg_ProcessosCRVA As String = "ProcessosCRVA"
        Public Const vImg_TiposProcessos As String = "TiposProcessos"
        Public Const vImg_CondPgto As String = "CondPgto"
        Public Const vImg_Especies As String = "Especies"
        Public Const vImg_Fichas As String = "Fichas"
        Public Const vImg_CertificadosEm As String = "CertificadosEmissao"
        ''' <summary>
        ''' The value differs from the constant name: vImg_ConsultaSql requests InstrucoesSQL.png.
        ''' </summary>
        Public Const vImg_ConsultaSql As String = "InstrucoesSQL"
        Public Const vImg_Series As String = "Series"
        Public Const vImg_CFOP As String = "CFOP"
        Public Const vImg_Transp As String = "Transp"
        Public Const vImg_RelatorioCargas As String = "RelatorioCargas"
        Public Const vImg_MaterialPendente As String = "MaterialPendente"
        ''' <summary>
        ''' The four report-format icons already carry .png, so each is looked up as written, for
        ''' example Relatorio_pdf.png.
        ''' </summary>
        Public Const vImg_Relatorio_HTML As String = "Relatorio_html.png"
        Public Const vImg_Relatorio_TEXTO As String = "Relatorio_texto.png"
        Public Const vImg_Relatorio_XLS As String = "Relatorio_xls.png"
        Public Const vImg_Relatorio_PDF As String = "Relatorio_pdf.png"
        Public Const vImg_Contas As String = "Contas"
        Public Const vImg_FluxoCaixa As String = "FluxoCaixa"
        Public Const vImg_RegistroDebitos As String = "RegistroDebitos"
        Public Const vImg_PlanilhaContas As String = "PlanilhaContas"
        Public Const vImg_Demonstrativo As String = "DemonstrativoFinanceiro"
        Public Const vImg_DemonstrativoFat As String = "DemonstrativoFaturamento"
        Public Const vImg_SimuladorPrecos As String = "SimuladorPrecos"
        Public Const vImg_ListarNFeDest As String = "ListarNFeDest"
        Public Const vImg_MetasVenda As String = "MetasVenda"
        Public Const vImg_Impostos As String = "Impostos"
        Public Const vImg_Feriados As String = "Feriados"
        Public Const vImg_DiasFeriados As String = "DiasFeriados"
        Public Const vImg_DiasPatria As String = "DiasPatria"
        Public Const vImg_DiasAniversario As String = "DiasAniversario"
        Public Const vImg_DiasReligiosos As String = "DiasReligiosos"
        Public Const vImg_DiasNatal As String = "DiasNatal"
        Public Const vImg_DiasPascoa As String = "DiasPascoa"
        Public Const vImg_DiasFarroupilha As String = "DiasFarroupilha"
        Public Const vImg_Projetos As String = "Projetos"
        Public Const vImg_GruposProjetos As String = "GruposProjetos"
        Public Const vImg_DivContas As String = "DivContas"
        Public Const vImg_Almox As String = "Almox"
        Public Const vImg_MoverEstoques As String = "MoverEstoques"
        Public Const vImg_Markups As String = "Markups"
        Public Const vImg_Custos As String = "Custos"
        Public Const vImg_PlanoRecursos As String = "PlanoRecursos"
        ''' <summary>
        ''' vImg_Contatos requests Terceiros_Contatos.png, because only the value is used.
        ''' </summary>
        Public Const vImg_Contatos As String = "Terceiros_Contatos"
        Public Const vImg_AtividadesTerc As String = "Atividades_Terceiros"
        Public Const vImg_RastreamentoFinanceiro As String = "Rastreamento_Financeiro"
        Public Const vImg_DuplicacaoContas As String = "Duplicacao_Contas"
        ''' <summary>
        ''' Lowercase values are kept as written: anoletivo is requested as anoletivo.png, not
        ''' AnoLetivo.png.
        ''' </summary>
        Public Const vImg_AnoLetivo As String = "anoletivo"
        Public Const vImg_Professores As String = "professores"
        Public Const vImg_Alunos As String = "alunos"
        Public Const vImg_Materias As String = "materias"
        Public Const vImg_Turmas As String = "turmas"
        Public Const vImg_Avaliacoes As String = "avaliacoes"
        Public Const vImg_TiposExtintores As String = "TiposExtintores"
        Public Const vImg_Mangueiras As String = "Mangueiras"
        Public Const vImg_MarcasExtintores As String = "MarcasExtintores"
        Public Const vImg_Extintores As String = "Extintores"
        Public Const vImg_MoverExtintores As String = "MoverExtintores"
        Public Const vImg_AnotacoesExtintores As String = "AnotacoesExtintores"
        Public Const vImg_PediVendaExtintores As String = "PediVendaExtintores"
        Public Const vImg_InspecaoGNV As String = "InspecaoGNV"
        Public Const vImg_SelosInmetro As String = "SelosINMETRO"
        Public Const vImg_SelosInmetroCancelados As String = "SelosINMETROCancelados"
        ''' <summary>
        ''' Each flag value has no dot and resolves to its value plus .png, such as
        ''' Bandeira_Verde.png.
        ''' </summary>
        Public Const vImg_BandeiraVerde As String = "Bandeira_Verde"
        Public Const vImg_BandeiraAzul As String = "Bandeira_Azul"
        Public Const vImg_BandeiraVermelha As String = "Bandeira_Vermelha"
        Public Const vImg_BandeiraAmarela As String = "Bandeira_Amarela"
        Public Const vImg_PastaPeq As String = "PastaPeq"
        Public Const vImg_Exibir As String = "Exibir"
        Public Const vImg_Somatorio As String = "Somatorio"
        ''' <summary>
        ''' The value differs from the constant name: vImg_EmailPeq requests EnviarEmailPeq.png.
        ''' </summary>
        Public Const vImg_EmailPeq As String = "EnviarEmailPeq"
        Public Const vImg_AbrirPeq As String = "AbrirPeq"
        Public Const vImg_AjudaPeq As String = "AjudaPeq"
        Public Const vImg_TemObs As String = "TemObs"
        Public Const vImg_PesqRapida As String = "PesqRapida"
        Public Const vImg_Cancelar As String = "Cancelar"
        ''' <summary>
        ''' vImg_LocalizarArquivo requests Localizar.png.
        ''' </summary>
        Public Const vImg_LocalizarArquivo As String = "Localizar"
        Public Const vImg_Propriedades As String = "Propriedades"
        Public Const vImg_Prioridade As String = "Prioridade"
        Public Const vImg_Gravar As String = "Gravar"
        Public Const vImg_Imagem As String = "Imagem"
        Public Const vImg_ImprimirPeq As String = "ImprimirPeq"
        Public Const vImg_Bloquear As String = "Bloquear"
        Public Const vImg_VisImpressao As String = "VisImpressao"
        Public Const vImg_Baixa As String = "Baixa"
        Public Const vImg_Faturar As String = "Faturar"
        Public Const vImg_Estorno As String = "Estorno"
        ''' <summary>
        ''' The values carry a Move prefix that the constant names lack: vImg_Acima requests
        ''' MoveAcima.png.
        ''' </summary>
        Public Const vImg_Acima As String = "MoveAcima"
        Public Const vImg_Abaixo As String = "MoveAbaixo"
        ''' <summary>
        ''' Distinct resources from MoveAcima and MoveAbaixo, requested as MoveAcima32.png and
        ''' MoveAbaixo32.png.
        ''' </summary>
        Public Const vImg_Acima32 As String = "MoveAcima32"
        Public Const vImg_Abaixo32 As String = "MoveAbaixo32"
        Public Const vImg_Marcar As String = "Marcar"
        Public Const vImg_Desmarcar As String = "Desmarcar"
        Public Const vImg_Primeiro As String = "MovePrimeiro"
        Public Const vImg_Anterior As String = "MoveAnterior"
        Public Const vImg_Proximo As String = "MoveProximo"
        Public Const vImg_Ultimo As String = "MoveUltimo"
        Public Const vImg_ZoomMais As String = "ZoomMais"
        Public Const vImg_ZoomMenos As String = "ZoomMenos"
        Public Const vImg_Marcadores As String = "Marcadores"

#End Region

#Region " Métodos Públicos "

        ''' <summary>
        ''' Hands back whatever stream NORRARA.Recursos.RecBytes returns for the adjusted name.
        ''' ExibirErros, True by default, is passed through unchanged, and this wrapper adds no
        ''' error handling of its own.
        ''' </summary>
        Public Shared Function RecBytes(ByVal NomeRecurso As String, Optional ByVal ExibirErros As Boolean = True) As IO.Stream
            NomeRecurso = ComExtensaoPng(NomeRecurso)
            ' GetExecutingAssembly is this library's assembly whoever the caller is, so the lookup
            ' is pointed at resources embedded here.
            Return NORRARA.Recursos.RecBytes(NomeRecurso, ExibirErros, Assembly.GetExecutingAssembly)
        End Function

        ''' <summary>
        ''' sArquivo is ByRef and optional, so a caller may pass a variable or leave it out. The
        ''' wrapper forwards it to NORRARA.Recursos.RecArquivo without reading it.
        ''' </summary>
        Public Shared Sub RecArquivo(ByVal NomeRecurso As String, Optional ByRef sArquivo As String = "")
            NomeRecurso = ComExtensaoPng(NomeRecurso)
            NORRARA.Recursos.RecArquivo(NomeRecurso, sArquivo, Assembly.GetExecutingAssembly())
        End Sub

        ''' <summary>
        ''' Name examples: Imprimir is requested as Imprimir.png, while logo_sobre.jpg is requested
        ''' unchanged.
        ''' </summary>
        Public Shared Function RecImagem(ByVal NomeArquivoImagem As String) As System.Drawing.Image
            NomeArquivoImagem = ComExtensaoPng(NomeArquivoImagem)
            Return NORRARA.Recursos.RecImagem(NomeArquivoImagem, Assembly.GetExecutingAssembly())
        End Function

        ''' <summary>
        ''' ImagensUsuarios calls this for every entry it adds. Turning the resource into an Icon is
        ''' left to NORRARA.Recursos.RecIcone.
        ''' </summary>
        Public Shared Function RecIcone(ByVal NomeArquivoImagem As String) As System.Drawing.Icon
            NomeArquivoImagem = ComExtensaoPng(NomeArquivoImagem)
            Return NORRARA.Recursos.RecIcone(NomeArquivoImagem, Assembly.GetExecutingAssembly())
        End Function

        ''' <summary>
        ''' Uses the same name handling as the other loaders, so a data file name must carry its own
        ''' extension or it gets .png.
        ''' </summary>
        Public Shared Function RecDados(ByVal NomeArquivo As String) As Byte()
            NomeArquivo = ComExtensaoPng(NomeArquivo)
            Return NORRARA.Recursos.RecDados(NomeArquivo, Assembly.GetExecutingAssembly())
        End Function

        'Método para recuperar um Arquivo TXT de Recurso Específico
        Public Shared Function RecArquivoTexto(ByVal NomeArquivo As String) As String
            ' A text resource name without a dot is also given .png: Leiame would be requested as
            ' Leiame.png.
            NomeArquivo = ComExtensaoPng(NomeArquivo)
            ' The True and Nothing arguments are fixed here and cannot be set by callers.
            Return NORRARA.Recursos.RecArquivoTexto(NomeArquivo, Assembly.GetExecutingAssembly, True, Nothing)
        End Function

        ''' <summary>
        ''' NumeroImagem is not range-checked; ImagensUsuarios only loads 1 through
        ''' vTotal_ImagensUsuarios. ComExtensaoPng runs here and again inside RecImagem. The second call adds
        ''' nothing, because after the first call the name always contains a dot.
        ''' </summary>
        Public Shared Function RetornaImagemUsuario_X(ByVal NumeroImagem As Integer) As System.Drawing.Image
            ' Trace for NumeroImagem 5: Usuarios, D_S and the ImpZeros result form the name. Its
            ' dot stops ComExtensaoPng, so RecImagem gets the same string ImagensUsuarios uses as
            ' the key for index 5. Zero or negative numbers are formatted and requested like any
            ' other number.
            Return AppResLib.RecImagem(ComExtensaoPng(vImg_Usuarios & D_S & NORRARA.Formatacao.ImpZeros(CStr(NumeroImagem), 3, False, True, False)))
        End Function

        ''' <summary>
        ''' Tests only whether a dot exists anywhere, not where it is or what follows it, so
        ''' Usuarios plus a dot and a number passes unchanged. A Nothing name makes Contains throw
        ''' NullReferenceException, and none of the Rec wrappers catch it.
        ''' </summary>
        Private Shared Function ComExtensaoPng(ByVal e As String) As String
            Return e & If(e.Contains(".") = False, ".png", String.Empty)
        End Function

        ''' <summary>
        ''' Rebuilds the list from scratch: depth and size are set, the list is cleared, then images
        ''' 1 through vTotal_ImagensUsuarios are added. On any exception the error is reported
        ''' through NORRARA.Geral.ExibeErros and False is returned. The list then keeps only what was
        ''' added before the failure.
        ''' </summary>
        Public Shared Function ImagensUsuarios(ByRef vListaImagens As System.Windows.Forms.ImageList, Optional ByVal iTamanho As Short = 32, Optional ByVal bAdicionarMestre As Boolean = False) As Boolean
            Dim vCaminho As String
            Dim vIco As Icon
            Try
                ' The whole list is reset on every call, so a caller's existing images are lost
                ' even if loading then fails.
                vListaImagens.ColorDepth = Windows.Forms.ColorDepth.Depth32Bit
                vListaImagens.Images.Clear()
                ' ImageList accepts sizes from 1 to 256 pixels. Any other iTamanho makes ImageSize
                ' throw ArgumentException, which the Catch turns into False with the list already
                ' cleared.
                vListaImagens.ImageSize = New Size(iTamanho, iTamanho)
                ' With the default total this makes 31 passes: image 1 lands at list index 0 and
                ' image 31 at index 30.
                For vIndex As Int32 = 1 To vTotal_ImagensUsuarios
                    ' The key is this name as built, before RecIcone applies ComExtensaoPng, so lookups in the
                    ' list must use the same form.
                    vCaminho = vImg_Usuarios & D_S & NORRARA.Formatacao.ImpZeros(CStr(vIndex), 3, False, True, False)
                    ' Inside RecIcone, ComExtensaoPng finds the D_S dot, so the name is requested
                    ' exactly as built.
                    vIco = RecIcone(vCaminho)
                    ' ImageList stores the icon at the list's ImageSize and ColorDepth, so every
                    ' entry comes out iTamanho pixels square.
                    vListaImagens.Images.Add(vCaminho, vIco)
                Next
                ' When requested, the extra entry follows the numbered ones, at index 31 with the
                ' default total.
                If bAdicionarMestre Then
                    ' The key is vImg_Usuario_X followed by "0". The icon comes from
                    ' vImg_Logo_Inicia, whose dot keeps ComExtensaoPng from changing it.
                    vListaImagens.Images.Add(vImg_Usuario_X & 0, RecIcone(vImg_Logo_Inicia))
                End If
                ' Reached only if every icon was fetched and added without an exception.
                Return True
            Catch emErx As Exception
                NORRARA.Geral.ExibeErros(emErx, String.Empty)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Only RevendaPELTERIO gets its own image. Every other value falls back to
        ''' vImg_Logo_TelaBemVindo.
        ''' </summary>
        Public Shared Function ImagemTelaBemVindoRufusQuadatro(ByVal Revenda As NORRARA.Licencas.Lorrania.Revendas) As Image
            Select Case Revenda
                Case NORRARA.Licencas.Lorrania.Revendas.RevendaPELTERIO
                    ' Both logo constants already end in .png, so RecImagem requests them
                    ' unchanged.
                    Return RecImagem(vImg_Logo_TelaBemVindo_Revenda_Pelterio)
                Case Else
                    Return RecImagem(vImg_Logo_TelaBemVindo)
            End Select
        End Function

#End Region

    End Class

End Namespace
