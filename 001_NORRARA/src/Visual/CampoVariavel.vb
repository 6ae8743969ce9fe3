Namespace Visual

''' <summary>
''' Campo de filtro de uma tela de consulta: título e, conforme TipoDados, uma caixa de texto, duas
''' datas (DataIni/DataFim) ou uma lista; pode ter botão de pesquisa rápida e descrição lida de
''' uma tabela. CampoCriterio, Operador, Separador e Variavel ficam guardados para quem monta o
''' critério da consulta.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public Class CampoVariavel
    Inherits UserControl

    ''' <summary>O campo recebeu o foco: passa a ser o campo inicial da tela.</summary>
    Public Event CampoPadrao()
    ''' <summary>O valor mudou: o resultado mostrado não vale mais.</summary>
    Public Event ConsultaDesatualizada()
    ''' <summary>Botão de pesquisa rápida: a tela abre a pesquisa Codigo e devolve o valor em Controle (Text).</summary>
    Public Event ExecutarPesqRapida(ByVal Codigo As String, ByRef Controle As Object)
    ''' <summary>Pede a descrição do valor: a tela lê Campo da Tabela com Criterio e a grava em Controle (Text).</summary>
    Public Event TBLerCampoTabela(ByVal Tabela As String, ByVal Campo As String, ByVal Criterio As String, ByRef Controle As Object)
    ''' <summary>Tecla pressionada em qualquer parte do campo.</summary>
    Public Shadows Event KeyDown(ByVal e As KeyEventArgs)

    Private WithEvents pnlCampo As FlowLayoutPanel
    Private WithEvents lblTitulo As Label
    Private WithEvents txtValor As TextBox
    Private WithEvents dtIni As DateTimePicker
    Private WithEvents dtFim As DateTimePicker
    Private WithEvents cboItens As System.Windows.Forms.ComboBox
    Private WithEvents btnPesquisa As Button
    Private WithEvents lblDescricao As Label

    Private pTipoDados As TiposDados = TiposDados.Texto
    Private pCodigoPesquisa As String = String.Empty
    Private pLerTabela As Boolean = False
    Private pTabela As String = String.Empty
    Private pCampoChave As String = String.Empty
    Private pCampoDescricao As String = String.Empty

    Public Property CampoCriterio As String = String.Empty
    Public Property Separador As String = String.Empty
    Public Property Operador As String = String.Empty
    Public Property Variavel As String = String.Empty

    Public Sub New()
        pnlCampo = New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False, .Margin = New Padding(0), .Dock = DockStyle.Fill}
        lblTitulo = New Label With {.AutoSize = False, .Width = 150, .TextAlign = ContentAlignment.MiddleLeft, .Margin = New Padding(0, 3, 3, 0)}
        txtValor = New TextBox With {.Width = 200}
        dtIni = New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 100, .Visible = False}
        dtFim = New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 100, .Visible = False}
        cboItens = New System.Windows.Forms.ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200, .Visible = False}
        btnPesquisa = New Button With {.Text = "...", .Width = 24, .Height = 21, .Visible = False}
        lblDescricao = New Label With {.AutoSize = True, .Margin = New Padding(3, 3, 0, 0), .Visible = False}
        pnlCampo.Controls.AddRange(New Control() {lblTitulo, txtValor, dtIni, dtFim, cboItens, btnPesquisa, lblDescricao})
        Me.Controls.Add(pnlCampo)
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
    End Sub

    ''' <summary>
    ''' Configura o campo.
    ''' </summary>
    Public Sub ConfiguraCampo(ByVal Titulo As String, ByVal TipoDados As TiposDados, ByVal Tamanho As Short, ByVal CampoCriterio As String, ByVal Separador As String, ByVal Operador As String, Optional ByVal PesquisaRapida As Boolean = False, Optional ByVal CodigoPesquisa As String = "", Optional ByVal LerTabela As Boolean = False, Optional ByVal DataIni As String = "", Optional ByVal DataFim As String = "", Optional ByVal Tabela As String = "", Optional ByVal CampoChave As String = "", Optional ByVal CampoDescricao As String = "", Optional ByVal Itens() As String = Nothing, Optional ByVal Variavel As String = "")
        lblTitulo.Text = Titulo
        Me.TipoDados = TipoDados
        If Tamanho > 0 Then txtValor.MaxLength = Tamanho
        Me.CampoCriterio = CampoCriterio
        Me.Separador = Separador
        Me.Operador = Operador
        pCodigoPesquisa = CodigoPesquisa
        btnPesquisa.Visible = PesquisaRapida AndAlso pTipoDados <> TiposDados.Datas AndAlso pTipoDados <> TiposDados.Combo
        pLerTabela = LerTabela
        pTabela = Tabela
        pCampoChave = CampoChave
        pCampoDescricao = CampoDescricao
        lblDescricao.Visible = LerTabela
        cboItens.Items.Clear()
        If Itens IsNot Nothing Then cboItens.Items.AddRange(Itens)
        If cboItens.Items.Count > 0 Then cboItens.SelectedIndex = 0
        Me.DataIni = DataIni
        Me.DataFim = DataFim
        Me.Variavel = Variavel
    End Sub

    ''' <summary>
    ''' Tipo de dados: Datas mostra duas datas, Combo mostra a lista, os demais a caixa de texto.
    ''' </summary>
    Public Property TipoDados() As TiposDados
        Get
            Return pTipoDados
        End Get
        Set(ByVal value As TiposDados)
            pTipoDados = value
            txtValor.TipoDados = value
            dtIni.Visible = (value = TiposDados.Datas)
            dtFim.Visible = (value = TiposDados.Datas)
            cboItens.Visible = (value = TiposDados.Combo)
            txtValor.Visible = Not (dtIni.Visible OrElse cboItens.Visible)
        End Set
    End Property

    ''' <summary>
    ''' O valor do campo: o texto digitado ou o item escolhido (para Datas, a data inicial).
    ''' </summary>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property Text() As String
        Get
            Select Case pTipoDados
                Case TiposDados.Datas
                    Return Me.DataIni
                Case TiposDados.Combo
                    Return cboItens.Text
                Case Else
                    Return txtValor.Text
            End Select
        End Get
        Set(ByVal value As String)
            Select Case pTipoDados
                Case TiposDados.Datas
                    Me.DataIni = value
                Case TiposDados.Combo
                    Dim i As Integer = cboItens.FindString(value)
                    If i >= 0 Then cboItens.SelectedIndex = i
                Case Else
                    txtValor.Text = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Data inicial (dd/MM/yyyy); um texto que não é data deixa a data como está.
    ''' </summary>
    Public Property DataIni() As String
        Get
            Return dtIni.Value.ToString("dd/MM/yyyy")
        End Get
        Set(ByVal value As String)
            If IsDate(value) Then dtIni.Value = If(CDate(value) > dtIni.MaxDate, dtIni.MaxDate, If(CDate(value) < dtIni.MinDate, dtIni.MinDate, CDate(value)))
        End Set
    End Property

    ''' <summary>
    ''' Data final (dd/MM/yyyy); um texto que não é data deixa a data como está.
    ''' </summary>
    Public Property DataFim() As String
        Get
            Return dtFim.Value.ToString("dd/MM/yyyy")
        End Get
        Set(ByVal value As String)
            If IsDate(value) Then dtFim.Value = If(CDate(value) > dtFim.MaxDate, dtFim.MaxDate, If(CDate(value) < dtFim.MinDate, dtFim.MinDate, CDate(value)))
        End Set
    End Property

    ''' <summary>
    ''' Limpa o valor e a descrição; com LimparDatas, as datas voltam para hoje.
    ''' </summary>
    Public Sub Limpar(Optional ByVal LimparDatas As Boolean = False)
        txtValor.Text = String.Empty
        lblDescricao.Text = String.Empty
        If cboItens.Items.Count > 0 Then cboItens.SelectedIndex = 0
        If LimparDatas Then
            dtIni.Value = Today
            dtFim.Value = Today
        End If
    End Sub

    Private Sub Valor_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles txtValor.TextChanged, dtIni.ValueChanged, dtFim.ValueChanged, cboItens.SelectedIndexChanged
        RaiseEvent ConsultaDesatualizada()
    End Sub

    Private Sub Campo_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtValor.Enter, dtIni.Enter, dtFim.Enter, cboItens.Enter
        RaiseEvent CampoPadrao()
    End Sub

    Private Sub Campo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtValor.KeyDown, dtIni.KeyDown, dtFim.KeyDown, cboItens.KeyDown, btnPesquisa.KeyDown
        RaiseEvent KeyDown(e)
    End Sub

    Private Sub btnPesquisa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPesquisa.Click
        Dim controle As Object = txtValor
        RaiseEvent ExecutarPesqRapida(pCodigoPesquisa, controle)
        LerDescricao()
    End Sub

    Private Sub txtValor_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtValor.Leave
        LerDescricao()
    End Sub

    ''' <summary>
    ''' Com LerTabela, pede a descrição do valor digitado. Valores numéricos vão como número; os
    ''' demais entre aspas simples, com as aspas do valor dobradas.
    ''' </summary>
    Private Sub LerDescricao()
        If Not pLerTabela Then Exit Sub
        Dim valor As String = txtValor.Text.Trim
        If valor = String.Empty OrElse pTabela = String.Empty OrElse pCampoChave = String.Empty Then
            lblDescricao.Text = String.Empty
            Exit Sub
        End If
        Dim criterio As String = pCampoChave & " = " & If(IsNumeric(valor), CStr(Val(valor)), "'" & valor.Replace("'", "''") & "'")
        Dim controle As Object = lblDescricao
        RaiseEvent TBLerCampoTabela(pTabela, pCampoDescricao, criterio, controle)
    End Sub

End Class

End Namespace
