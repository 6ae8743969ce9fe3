Imports System.Windows.Forms

Namespace Visual

''' <summary>
''' Caixa de texto WinForms que aceita apenas os caracteres do tipo de dados definido em TipoDados,
''' mais os de CaracterEspecialPermitir.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public Class TextBox
    Inherits System.Windows.Forms.TextBox

    Private pTipoDados As TiposDados = TiposDados.Texto
    Private pCaracterEspecialPermitir As String = String.Empty
    Private pDecimais As Integer = 0
    Private pPermiteNegativo As Boolean = False
    Private pBotao As Control = Nothing
    Private pLink As Control = Nothing
    Private WithEvents pTimer As System.Windows.Forms.Timer = Nothing

    ''' <summary>
    ''' Ocorre quando o texto mudou e ficou parado pelo intervalo dado em AtivaTimer.
    ''' </summary>
    Public Event TextChangedTimer()

    ''' <summary>
    ''' Tipo de dados aceito na digitação.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(TiposDados), "Texto")> _
    Public Property TipoDados() As TiposDados
        Get
            Return pTipoDados
        End Get
        Set(ByVal value As TiposDados)
            pTipoDados = value
            ' Bloqueado só deixa ler o texto.
            If value = TiposDados.Bloqueado Then Me.ReadOnly = True
        End Set
    End Property

    ''' <summary>
    ''' Caracteres aceitos além dos do tipo de dados.
    ''' </summary>
    <System.ComponentModel.DefaultValue("")> _
    Public Property CaracterEspecialPermitir() As String
        Get
            Return pCaracterEspecialPermitir
        End Get
        Set(ByVal value As String)
            pCaracterEspecialPermitir = If(value, String.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Configura o tipo de dados, o botão acionado pela tecla F2, o link de apoio do campo (guardado em Link),
    ''' as casas decimais (tipo Decimais) e se números negativos são aceitos.
    ''' </summary>
    Public Sub Configura(ByVal TipoDados As TiposDados, Optional ByVal Botao As Control = Nothing, Optional ByVal Link As Control = Nothing, Optional ByVal Decimais As Integer = 0, Optional ByVal PermiteNegativo As Boolean = False)
        Me.TipoDados = TipoDados
        pBotao = Botao
        pLink = Link
        pDecimais = Decimais
        pPermiteNegativo = PermiteNegativo
    End Sub

    ''' <summary>
    ''' Liga o evento TextChangedTimer, disparado após Intervalo milissegundos sem nova digitação.
    ''' </summary>
    Public Sub AtivaTimer(Optional ByVal Intervalo As Integer = 500)
        If pTimer Is Nothing Then pTimer = New System.Windows.Forms.Timer()
        pTimer.Stop()
        pTimer.Interval = If(Intervalo > 0, Intervalo, 1)
    End Sub

    ''' <summary>
    ''' Desliga o evento TextChangedTimer.
    ''' </summary>
    Public Sub DesativaTimer()
        If pTimer Is Nothing Then Exit Sub
        pTimer.Stop()
        pTimer.Dispose()
        pTimer = Nothing
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        If pTimer IsNot Nothing Then
            pTimer.Stop()
            pTimer.Start()
        End If
    End Sub

    Private Sub pTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles pTimer.Tick
        pTimer.Stop()
        RaiseEvent TextChangedTimer()
    End Sub

    ''' <summary>
    ''' Link de apoio dado em Configura.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Link() As Control
        Get
            Return pLink
        End Get
    End Property

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.Handled Then Exit Sub
        If e.KeyCode = Keys.F2 AndAlso TypeOf pBotao Is IButtonControl AndAlso pBotao.Enabled AndAlso pBotao.Visible Then
            CType(pBotao, IButtonControl).PerformClick()
            e.Handled = True
        End If
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If Not CaracterAceito(e.KeyChar) Then e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>
    ''' Diz se o caractere digitado é aceito pelo tipo de dados atual.
    ''' </summary>
    Private Function CaracterAceito(ByVal c As Char) As Boolean
        ' Teclas de controle (apagar, copiar, colar...) passam sempre.
        If Char.IsControl(c) Then Return True
        If pCaracterEspecialPermitir.IndexOf(c) >= 0 Then Return True
        Dim sepDecimal As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Select Case pTipoDados
            Case TiposDados.Inteiros
                Return Char.IsDigit(c) OrElse (pPermiteNegativo AndAlso c = "-"c AndAlso Me.SelectionStart = 0)
            Case TiposDados.Decimais
                If Char.IsDigit(c) Then Return True
                If pPermiteNegativo AndAlso c = "-"c AndAlso Me.SelectionStart = 0 Then Return True
                Return c.ToString() = sepDecimal AndAlso Not Me.Text.Replace(Me.SelectedText, String.Empty).Contains(sepDecimal)
            Case TiposDados.NumerosLetras
                Return Char.IsLetterOrDigit(c) OrElse c = " "c
            Case TiposDados.NumerosLetrasSomente
                Return Char.IsLetterOrDigit(c)
            Case TiposDados.Datas
                Return Char.IsDigit(c) OrElse c = "/"c
            Case TiposDados.Horas
                Return Char.IsDigit(c) OrElse c = ":"c
            Case TiposDados.SequenciaNumeros
                Return Char.IsDigit(c) OrElse c = ","c OrElse c = ";"c OrElse c = "-"c
            Case TiposDados.DescontoComposto
                Return Char.IsDigit(c) OrElse c = "+"c OrElse c.ToString() = sepDecimal
            Case TiposDados.Bloqueado
                Return False
            Case Else
                Return True
        End Select
    End Function

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        ' Decimais com casas definidas em Configura: o texto é reescrito com essas casas.
        If pTipoDados = TiposDados.Decimais AndAlso pDecimais > 0 AndAlso Me.Text.Trim.Length > 0 Then
            Dim v As Decimal
            If Decimal.TryParse(Me.Text, v) Then Me.Text = v.ToString("N" & pDecimais)
        End If
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then DesativaTimer()
        MyBase.Dispose(disposing)
    End Sub

End Class

End Namespace
