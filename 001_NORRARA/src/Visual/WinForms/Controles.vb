Namespace Visual.WinForms

    ''' <summary>
    ''' A caixa de texto de Visual (Visual.TextBox) com TipoDados dado em TiposDadosForms.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class TextBox
        Inherits NORRARA.Visual.TextBox

        <System.ComponentModel.DefaultValue(GetType(TiposDadosForms), "vTextoLivre")> _
        Public Shadows Property TipoDados() As TiposDadosForms
            Get
                Return CType(MyBase.TipoDados, TiposDadosForms)
            End Get
            Set(ByVal value As TiposDadosForms)
                MyBase.TipoDados = CType(value, TiposDados)
            End Set
        End Property

        Public Overloads Sub Configura(ByVal TipoDados As TiposDadosForms, Optional ByVal Botao As Control = Nothing, Optional ByVal Link As Control = Nothing, Optional ByVal Decimais As Integer = 0, Optional ByVal PermiteNegativo As Boolean = False)
            MyBase.Configura(CType(TipoDados, TiposDados), Botao, Link, Decimais, PermiteNegativo)
        End Sub
    End Class

    ''' <summary>
    ''' A caixa de marcação de Visual (Visual.CheckBox).
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class CheckBox
        Inherits NORRARA.Visual.CheckBox
    End Class

    ''' <summary>
    ''' A lista com imagens de Visual (Visual.ComboBox, itens ComboBoxItem), com DropDownStyle e
    ''' DrawMode também graváveis.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class ImageComboBox
        Inherits NORRARA.Visual.ComboBox

        Public Shadows Property DropDownStyle() As ComboBoxStyle
            Get
                Return CType(Me, System.Windows.Forms.ComboBox).DropDownStyle
            End Get
            Set(ByVal value As ComboBoxStyle)
                CType(Me, System.Windows.Forms.ComboBox).DropDownStyle = value
            End Set
        End Property

        Public Shadows Property DrawMode() As DrawMode
            Get
                Return CType(Me, System.Windows.Forms.ComboBox).DrawMode
            End Get
            Set(ByVal value As DrawMode)
                CType(Me, System.Windows.Forms.ComboBox).DrawMode = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Botão de comando que guarda a tecla Esc para si (o ButtonFechar não a toma dele).
    ''' </summary>
    Public Class CommandButton
        Inherits Button
    End Class

    ''' <summary>
    ''' O campo de filtro de Visual (Visual.CampoVariavel) com TipoDados dado em TiposDadosForms.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class CampoVariavel
        Inherits NORRARA.Visual.CampoVariavel

        Public Shadows Property TipoDados() As TiposDadosForms
            Get
                Return CType(MyBase.TipoDados, TiposDadosForms)
            End Get
            Set(ByVal value As TiposDadosForms)
                MyBase.TipoDados = CType(value, TiposDados)
            End Set
        End Property

        Public Overloads Sub ConfiguraCampo(ByVal Titulo As String, ByVal TipoDados As TiposDadosForms, ByVal Tamanho As Short, ByVal CampoCriterio As String, ByVal Separador As String, ByVal Operador As String, Optional ByVal PesquisaRapida As Boolean = False, Optional ByVal CodigoPesquisa As String = "", Optional ByVal LerTabela As Boolean = False, Optional ByVal DataIni As String = "", Optional ByVal DataFim As String = "", Optional ByVal Tabela As String = "", Optional ByVal CampoChave As String = "", Optional ByVal CampoDescricao As String = "", Optional ByVal Itens() As String = Nothing, Optional ByVal Variavel As String = "")
            MyBase.ConfiguraCampo(Titulo, CType(TipoDados, TiposDados), Tamanho, CampoCriterio, Separador, Operador, PesquisaRapida, CodigoPesquisa, LerTabela, DataIni, DataFim, Tabela, CampoChave, CampoDescricao, Itens, Variavel)
        End Sub
    End Class

    ''' <summary>
    ''' Barra de situação (StatusStrip) dos formulários.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class StatusBar
        Inherits StatusStrip
    End Class

End Namespace
