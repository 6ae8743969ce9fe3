' Wraps one inner TextBox for entering a CEP. Keystrokes go through the client function SoCEP, and
' the server-side Text strips non-digits on read and formats the digits on write. Focus and
' Enabled are forwarded to the inner box, and OnPreRender registers the shared numeric script on
' every render.
Imports System.Web.UI
Imports System.ComponentModel
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.HttpContext
Imports System.Web.UI.TemplateControl

Namespace Visual.WebForms

<Security.SecuritySafeCritical()> _
<DefaultProperty("Text"), ToolboxData("<{0}:TextBox_CEP runat=server></{0}:TextBox_CEP>")> _
<System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.TextBox))> _
Public NotInheritable Class TextBox_CEP
  Inherits WebControl

  Protected txtTexto As New TextBox
  Public Sub New()
    With txtTexto
      .Name = "Texto"
      .Size = 10
      .MaxLength = 9
      .Attributes("OnKeypress") = "SoCEP(this)"
      .Style("TEXT-ALIGN") = "center"
      .Attributes("class") = "Texto"
    End With
    Controls.Add(txtTexto)
  End Sub

  ''' <summary> Pega ou seta o Texto deste Controle </summary>
  Public Property Text() As String
    Get
      ' Reading returns digits only, not the formatted text the setter stores, so a value written
      ' and read back loses whatever separators Formata_CEP added.
      Return Formatacao.So_Numeros(txtTexto.Value, False)
    End Get
    Set(ByVal Value As String)
      Dim Valor As String = Formatacao.So_Numeros(Value, False)
      ' Input with no digits at all clears the box instead of passing an empty string to
      ' Formata_CEP.
      If Valor <> String.Empty Then
        txtTexto.Value = Formatacao.Formata_CEP(Valor, False)
      Else
        txtTexto.Value = String.Empty
      End If
    End Set
  End Property

  ' <summary> Permite Jogar o Foco Neste Controle </summary>
  Public Overrides Sub Focus()
    txtTexto.Focus()
  End Sub

  Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
    Base.RegistraScript(Me, Page, "SoNumeros", "/GlobalScripts/SoNumeros.js", True)
    MyBase.OnPreRender(e)
  End Sub

  Public Overrides Property Enabled() As Boolean
    Get
      Return MyBase.Enabled
    End Get
    Set(ByVal Value As Boolean)
      MyBase.Enabled = Value
      ' Both the wrapper and the inner input are updated, because the inner HtmlInputText renders
      ' its own disabled state through Disabled.
      txtTexto.Enabled = Value
    End Set
  End Property

End Class

End Namespace
