Namespace Visual.WinForms.Grid

    ''' <summary>
    ''' Nomes (chaves) dos itens do menu de contexto do FlexGrid.
    ''' </summary>
    Friend NotInheritable Class FlexGridLinkConstantes
        Public Const vSeparator As String = "-"
        Public Const ckinsertRemoveRow As String = "ckinsertRemoveRow"
        Public Const ckDeleteRow As String = "ckDeleteRow"
        Public Const ckDeleteAllRecords As String = "ckDeleteAllRecords"
        Public Const ckAddRow As String = "ckAddRow"
        Public Const vMoveUp As String = "vMoveUp"
        Public Const vMoveDown As String = "vMoveDown"
        Public Const vExportCSV As String = "vExportCSV"
        Public Const vCopyTudo As String = "vCopyTudo"
        Public Const vCopySel As String = "vCopySel"
        Public Const vCopyCols As String = "vCopyCols"
        Public Const ckUserLinks As String = "ckUserLinks"
        Public Const vLinkMenu As String = "vLinkMenu"
    End Class

    ''' <summary>
    ''' Textos dos itens do menu de contexto do FlexGrid.
    ''' </summary>
    Friend NotInheritable Class FlexGridMenu
        Public Const MoverUp As String = "Mover para cima"
        Public Const MoverDown As String = "Mover para baixo"
        Public Const InserirLinha As String = "Inserir linha"
        Public Const Inserir As String = "Inserir"
        Public Const ExportarCVS As String = "Exportar CSV"
        Public Const ExcluirLinhas As String = "Excluir linhas"
        Public Const ExcluirLinha As String = "Excluir linha"
        Public Const CopiarTudo As String = "Copiar tudo"
        Public Const CopiarSelecao As String = "Copiar seleção"
        Public Const CopiarColunas As String = "Copiar colunas"
    End Class

    ''' <summary>
    ''' Dicas (ToolTipText) dos itens do menu de contexto do FlexGrid.
    ''' </summary>
    Friend NotInheritable Class FlexGridHint
        Public Const MoverUp As String = FlexGridMenu.MoverUp
        Public Const MoverDown As String = FlexGridMenu.MoverDown
        Public Const InserirLinha As String = FlexGridMenu.InserirLinha
        Public Const Inserir As String = FlexGridMenu.Inserir
        Public Const ExportarCVS As String = FlexGridMenu.ExportarCVS
        Public Const ExcluirLinhas As String = FlexGridMenu.ExcluirLinhas
        Public Const ExcluirLinha As String = FlexGridMenu.ExcluirLinha
        Public Const CopiarTudo As String = FlexGridMenu.CopiarTudo
        Public Const CopiarSelecao As String = FlexGridMenu.CopiarSelecao
        Public Const CopiarColunas As String = FlexGridMenu.CopiarColunas
    End Class

    ''' <summary>
    ''' Mensagens do FlexGrid.
    ''' </summary>
    Friend NotInheritable Class FlexGridMsg
        Public Const LocalizarNoGrid As String = "Localizar no grid"
        Public Const QualOTermoPesquisado As String = "Qual o termo pesquisado?"
        Public Const TermoNaoEncontradoAPartirDestaLinha1 As String = "Termo "
        Public Const TermoNaoEncontradoAPartirDestaLinha2 As String = " não encontrado a partir desta linha."
        Public Const TermoNaoEncontradoEmTodoGrid As String = " não encontrado em todo o grid."
        Public Const AvaliaRepeticaoItensLinhasRepetirdas As String = "Há linhas repetidas."
        Public Const Codigo As String = "Código "
        Public Const AvaliaRepeticaoItens1 As String = " repetido."
        Public Const RegistroRepetidoLinhasEm As String = "Registro repetido nas linhas "
        Public Const NaColuna As String = " na coluna "
    End Class

    ''' <summary>
    ''' Formatos das células do FlexGrid: Numeros é um dígito, repetido para as casas decimais.
    ''' </summary>
    Friend NotInheritable Class FlexGridFormat
        Public Const Numeros As String = "0"
        Public Const Hora As String = "t"
        Public Const Datas As String = "d"
    End Class

    ''' <summary>
    ''' Pastas usadas pelo FlexGrid para arquivos.
    ''' </summary>
    Friend NotInheritable Class DatasArquivo
        Public Shared ReadOnly Property DirectoryMyDocuments As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            End Get
        End Property
    End Class

End Namespace
