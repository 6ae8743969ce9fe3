' Wraps one inner TextBox for entering a CPF, filtered client-side by SoCPF. Text extracts the
' digits and formats them with Formata_CPF on both read and write, and yields an empty string when
' none are present. Focus and Enabled go to the inner box, and the shared numeric script is
' registered before each render.
Imports System.Web.UI
Imports System.ComponentModel
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.HttpContext
Imports System.Web.UI.TemplateControl


Namespace Visual.WebForms

<Security.SecuritySafeCritical()> _
<DefaultProperty("Text"), ToolboxData("<{0}:TextBox_CPF runat=server></{0}:TextBox_CPF>")> _
<System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.TextBox))> _
Public NotInheritable Class TextBox_CPF
  Inherits WebControl

  Protected txtTexto As New TextBox
  Public Sub New()
    With txtTexto
      .Name = "Texto"
      .Size = 15
      ' MaxLength 14 limits what the user can type, formatting characters included; Size 15 only
      ' sets the visible width.
      .MaxLength = 14
      .Attributes("OnKeypress") = "SoCPF(this)"
      .Style("TEXT-ALIGN") = "center"
      .Attributes("class") = "Texto"
    End With
    Controls.Add(txtTexto)
  End Sub

  ''' <summary> Pega ou seta o Texto deste Controle </summary>
  Public Property Text() As String
    Get
      Dim sValorRetorno As String
      ' Reading reformats whatever the user typed, so Text always comes back in the Formata_CPF
      ' layout or as an empty string.
      Dim sValor As String = Formatacao.So_Numeros(txtTexto.Value, False)
      If sValor <> String.Empty Then
        sValorRetorno = Formatacao.Formata_CPF(sValor)
      Else
        sValorRetorno = String.Empty
      End If

      Return sValorRetorno
    End Get
    Set(ByVal Value As String)
      ' Writing goes through the same digit extraction and formatting, so a value set in code is
      ' shown exactly as it will be read back.
      Dim Valor As String = Formatacao.So_Numeros(Value, False)
      If Valor <> String.Empty Then
        txtTexto.Value = Formatacao.Formata_CPF(Valor)
      Else
        txtTexto.Value = String.Empty
      End If
    End Set
  End Property

  ' <summary> Permite Jogar o Foco Neste Controle </summary>
  Public Overrides Sub Focus()
    txtTexto.Focus()
  End Sub

  Public Overrides Property Enabled() As Boolean
    Get
      Return MyBase.Enabled
    End Get
    Set(ByVal Value As Boolean)
      MyBase.Enabled = Value
      ' The inner input gets the same flag so it renders disabled along with the wrapper.
      txtTexto.Enabled = Value
    End Set
  End Property

  Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
    Base.RegistraScript(Me, Page, "SoNumeros", "/GlobalScripts/SoNumeros.js", True)
    MyBase.OnPreRender(e)
  End Sub


End Class

End Namespace
