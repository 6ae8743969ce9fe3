' Added for 006_My (RepVendas): the criteria field of its search dialog (CriteriaForm).
Namespace Visual.WinForms

    ''' <summary>
    ''' One criteria field of a search screen: a caption and, by data type, a text box, a list of
    ''' items or a date range; optionally a quick-search button and a description read from a table.
    ''' The screen reads Text, DataIni/DataFim, CampoCriterio, Operador and Separador to build its
    ''' criteria.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class CampoVariavel
        Inherits System.Windows.Forms.UserControl

        ''' <summary>The user made this the field that gets the focus first (double click on the caption).</summary>
        Public Event CampoPadrao()
        ''' <summary>The value changed, so results shown so far no longer match.</summary>
        Public Event ConsultaDesatualizada()
        ''' <summary>The quick-search button asks a search with the given code, filling controle.</summary>
        Public Event ExecutarPesqRapida(ByVal codigo As String, ByRef controle As Object)
        ''' <summary>Asks the description of the value typed: field campo of tabela under criterio, into controle.</summary>
        Public Event TBLerCampoTabela(ByVal tabela As String, ByVal campo As String, ByVal criterio As String, ByRef controle As Object)
        Public Shadows Event KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)

        Private WithEvents lblTitulo As New System.Windows.Forms.Label With {.AutoSize = False, .Width = 150, .Dock = System.Windows.Forms.DockStyle.Left, .TextAlign = System.Drawing.ContentAlignment.MiddleLeft}
        Private WithEvents txtValor As New NORRARA.Visual.TextBox With {.Width = 150, .Dock = System.Windows.Forms.DockStyle.Left}
        Private WithEvents cboValor As New System.Windows.Forms.ComboBox With {.Width = 200, .Dock = System.Windows.Forms.DockStyle.Left, .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Visible = False}
        Private WithEvents dtpIni As New System.Windows.Forms.DateTimePicker With {.Width = 110, .Dock = System.Windows.Forms.DockStyle.Left, .Format = System.Windows.Forms.DateTimePickerFormat.Short, .Visible = False}
        Private WithEvents dtpFim As New System.Windows.Forms.DateTimePicker With {.Width = 110, .Dock = System.Windows.Forms.DockStyle.Left, .Format = System.Windows.Forms.DateTimePickerFormat.Short, .Visible = False}
        Private WithEvents btnPesquisa As New System.Windows.Forms.Button With {.Width = 24, .Dock = System.Windows.Forms.DockStyle.Left, .Text = "...", .Visible = False}
        Private lblDescricao As New System.Windows.Forms.Label With {.AutoSize = False, .Dock = System.Windows.Forms.DockStyle.Fill, .TextAlign = System.Drawing.ContentAlignment.MiddleLeft}

        Private m_TipoDados As TiposDadosForms = TiposDadosForms.vTextoLivre
        Private m_CodigoPesquisa As String = String.Empty
        Private m_LerTabela As Boolean
        Private m_Tabela As String = String.Empty
        Private m_CampoChave As String = String.Empty
        Private m_CampoDescricao As String = String.Empty

        Public Property Variavel As String = String.Empty
        Public Property CampoCriterio As String = String.Empty
        Public Property Separador As String = String.Empty
        Public Property Operador As String = String.Empty

        Public Sub New()
            Me.Height = 21
            Me.Controls.Add(lblDescricao)
            Me.Controls.Add(btnPesquisa)
            Me.Controls.Add(dtpFim)
            Me.Controls.Add(dtpIni)
            Me.Controls.Add(cboValor)
            Me.Controls.Add(txtValor)
            Me.Controls.Add(lblTitulo)
        End Sub

        Public ReadOnly Property TipoDados As TiposDadosForms
            Get
                Return m_TipoDados
            End Get
        End Property

        ''' <summary>The value: the text typed or the item chosen.</summary>
        Public Overrides Property Text As String
            Get
                If m_TipoDados = TiposDadosForms.vEstiloCombo Then Return cboValor.Text
                Return txtValor.Text
            End Get
            Set(value As String)
                If m_TipoDados = TiposDadosForms.vEstiloCombo Then
                    cboValor.Text = value
                Else
                    txtValor.Text = value
                End If
            End Set
        End Property

        Public Property DataIni As String
            Get
                Return dtpIni.Value.ToShortDateString()
            End Get
            Set(value As String)
                If IsDate(value) Then dtpIni.Value = CDate(value)
            End Set
        End Property

        Public Property DataFim As String
            Get
                Return dtpFim.Value.ToShortDateString()
            End Get
            Set(value As String)
                If IsDate(value) Then dtpFim.Value = CDate(value)
            End Set
        End Property

        Public Sub ConfiguraCampo(ByRef Titulo As String, ByRef TipoDados As TiposDadosForms, ByRef Tamanho As Short, ByRef CampoCriterio As String, ByRef Separador As String, ByRef Operador As String, ByRef PesquisaRapida As Boolean, ByRef CodigoPesquisa As String, ByRef LerTabela As Boolean, ByVal DataIni As String, ByVal DataFim As String, ByRef Tabela As String, ByVal CampoChave As String, ByVal CampoDescricao As String, ByRef Itens() As String, ByVal Variavel As String)
            lblTitulo.Text = Titulo
            m_TipoDados = TipoDados
            Me.CampoCriterio = CampoCriterio
            Me.Separador = Separador
            Me.Operador = Operador
            Me.Variavel = Variavel
            m_CodigoPesquisa = CodigoPesquisa
            m_LerTabela = LerTabela
            m_Tabela = Tabela
            m_CampoChave = CampoChave
            m_CampoDescricao = CampoDescricao

            Dim ehData As Boolean = (TipoDados = TiposDadosForms.vDatas)
            Dim ehLista As Boolean = (TipoDados = TiposDadosForms.vEstiloCombo)
            txtValor.Visible = Not ehData AndAlso Not ehLista
            cboValor.Visible = ehLista
            dtpIni.Visible = ehData
            dtpFim.Visible = ehData
            btnPesquisa.Visible = PesquisaRapida
            If Not ehData AndAlso Not ehLista Then
                txtValor.Configura(CType(TipoDados, TiposDados))
                If Tamanho > 0 Then txtValor.MaxLength = Tamanho
            End If
            cboValor.Items.Clear()
            If Itens IsNot Nothing Then cboValor.Items.AddRange(Itens)
            Me.DataIni = DataIni
            Me.DataFim = DataFim
        End Sub

        ''' <summary>Clears the value and the description; with Tudo also the configuration.</summary>
        Public Sub Limpar(ByVal Tudo As Boolean)
            txtValor.Text = String.Empty
            cboValor.SelectedIndex = -1
            lblDescricao.Text = String.Empty
            If Tudo Then
                lblTitulo.Text = String.Empty
                Variavel = String.Empty
                CampoCriterio = String.Empty
                Separador = String.Empty
                Operador = String.Empty
                m_TipoDados = TiposDadosForms.vTextoLivre
            End If
        End Sub

        Private Sub lblTitulo_DoubleClick(sender As Object, e As EventArgs) Handles lblTitulo.DoubleClick
            RaiseEvent CampoPadrao()
        End Sub

        Private Sub Valor_Changed(sender As Object, e As EventArgs) Handles txtValor.TextChanged, cboValor.SelectedIndexChanged, dtpIni.ValueChanged, dtpFim.ValueChanged
            RaiseEvent ConsultaDesatualizada()
        End Sub

        Private Sub btnPesquisa_Click(sender As Object, e As EventArgs) Handles btnPesquisa.Click
            Dim controle As Object = txtValor
            RaiseEvent ExecutarPesqRapida(m_CodigoPesquisa, controle)
        End Sub

        Private Sub txtValor_Validated(sender As Object, e As EventArgs) Handles txtValor.Validated
            If m_LerTabela AndAlso txtValor.Text <> String.Empty AndAlso m_Tabela <> String.Empty Then
                Dim controle As Object = lblDescricao
                RaiseEvent TBLerCampoTabela(m_Tabela, m_CampoDescricao, m_CampoChave & " = '" & txtValor.Text.Replace("'", "''") & "'", controle)
            End If
        End Sub

        Private Sub Campo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtValor.KeyDown, cboValor.KeyDown, dtpIni.KeyDown, dtpFim.KeyDown
            RaiseEvent KeyDown(e)
        End Sub
    End Class
End Namespace
