''' <summary>
''' Names that the old code of some report and query screens uses and that no file of the
''' suite declares: constants and globals of the applications those screens came from. No file shows
''' their values, so, like the hidden strings, they are placeholders that decode nothing: "#" and
''' the name. Only names that are their own value get it (vAspasFechamentoSimples = "'", the SQL
''' operator And = " AND ", PrintCHR16 = character 16). Screens that build SQL or captions from the
''' placeholders run but find nothing.
''' </summary>
Namespace Superior

    ''' <summary>QueryListForm2: the document-number and client columns, the entry-date column.</summary>
    Public NotInheritable Class Constantes
        Public Const Numero_Documento As String = "#Numero_Documento"
        Public Const Data_Entrada As String = "#Data_Entrada"
        Public Const Cliente As String = "#Cliente"
    End Class

    Namespace Compra
        ''' <summary>QueryListForm2: the report type its selector lists.</summary>
        Public NotInheritable Class Constantes
            Public Const SolicitacaoRap As String = "#SolicitacaoRap"
        End Class
    End Namespace

    Namespace Desktop
        ''' <summary>QueryListForm2: the service-order table (the report name of the preview).</summary>
        Public NotInheritable Class Constantes
            Public Const Tabela_Ordens_Servico As String = "#Tabela_Ordens_Servico"
        End Class
    End Namespace

End Namespace

Partial Public Class QueryForm9
    Private Const mccst_arqIconePadrao As String = "#mccst_arqIconePadrao"
    Private Const mcteColPesquisa_Descricao As String = "#mcteColPesquisa_Descricao"
    Private Const mcteColPesquisa_Codigo As String = "#mcteColPesquisa_Codigo"
End Class

Partial Public Class ReportSearchForm6
    Private Const g_cds_Consultas_Arquivo_COD As String = "#g_cds_Consultas_Arquivo_COD"
    Private Const g_cds_Consultas_Arquivo_NOME As String = "#g_cds_Consultas_Arquivo_NOME"
    Private Const g_cds_Consultas_Arquivo_TIPO As String = "#g_cds_Consultas_Arquivo_TIPO"
    Private Const g_cds_Consultas_Arquivo_CRITERIO As String = "#g_cds_Consultas_Arquivo_CRITERIO"
    Private Const c_DBNome_Consulta As String = "#c_DBNome_Consulta"
    Private Const g_erp_icon As String = "#g_erp_icon"

    Private NotInheritable Class cnModulosFuncoes
        Public Shared ReadOnly PrintCHR16 As String = ChrW(16)
    End Class
End Class

Partial Public Class QueryForm19
    Private Const NomePrgImpressaoPadrao As String = "#NomePrgImpressaoPadrao"
    Private Const CriterioLiteralPesquisado As String = "#CriterioLiteralPesquisado"
    Private Const CriterioLiteralCriterio As String = "#CriterioLiteralCriterio"
    Private Const vArqNomeLiteral As String = "#vArqNomeLiteral"
    Private Const vAspasFechamentoSimples As String = "'"

    Private NotInheritable Class vLsqlU
        Public NotInheritable Class WildCards
            Public Const Letras As String = "#Letras"
        End Class
        Public NotInheritable Class OperadoresCriterio
            Public Const [And] As String = " AND "
        End Class
    End Class
End Class

Partial Public Class QueryForm
    Private Const vbSysFolderPath As String = "#vbSysFolderPath"
End Class

''' <summary>QueryForm (vbQuadatro_Impressao.frm.vb): the report, its sections, period and filter field.</summary>
Public NotInheritable Class Constantes
    Public NotInheritable Class vbQuadatro
        Public Const SufixoReportFile As String = "#SufixoReportFile"
        Public NotInheritable Class Relatorios
            Public Const ListaUnidadesFuncionais As String = "#ListaUnidadesFuncionais"
            Public Const ListaVerbas As String = "#ListaVerbas"
            Public Const RelatorioUnidadesFuncionais As String = "#RelatorioUnidadesFuncionais"
            Public Const RelatorioVerbas As String = "#RelatorioVerbas"
            Public Const CasesVariacao As String = "#CasesVariacao"
        End Class
        Public NotInheritable Class Periodo
            Public Const Atual As String = "#Atual"
        End Class
        Public NotInheritable Class StoredProcedure
            Public Const NomeCampoFiltro As String = "#NomeCampoFiltro"
        End Class
    End Class
End Class

Partial Public Class QueryForm23
    ''' <summary>
    ''' QueryForm23 calls this after giving a date picker the focus (no file declares it): the picker
    ''' takes the focus.
    ''' </summary>
    Private Sub DateTimePickerOnEnter(ByVal picker As System.Windows.Forms.DateTimePicker)
        picker.Focus()
    End Sub
End Class
