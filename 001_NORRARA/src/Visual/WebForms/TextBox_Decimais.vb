' Wraps one inner, right-aligned TextBox for decimal numbers, filtered by TBNumeroDecimais on
' keypress and passed through TBNumero on focus and on blur. Text parses the entry with
' Numeros.ValEx and reformats it with two decimal places on both read and write. Focus and Enabled
' go to the inner box, and OnPreRender registers the shared numeric script.
Imports System.Web.UI
Imports System.ComponentModel
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.HttpContext
Imports System.Web.UI.TemplateControl

Namespace Visual.WebForms

<DefaultProperty("Text"), ToolboxData("<{0}:TextBox_Decimais runat=server></{0}:TextBox_Decimais>")> _
<System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.TextBox))> _
Public NotInheritable Class TextBox_Decimais
  Inherits WebControl

  Protected txtTexto As New TextBox
  Public Sub New()
    With txtTexto
      .Name = "Texto"
      .Size = 12
      .MaxLength = 12
      .Attributes("OnKeypress") = "TBNumeroDecimais(this)"
      .Attributes("OnBlur") = "TBNumero(this)"
      .Attributes("OnFocus") = "TBNumero(this)"
      .Style("TEXT-ALIGN") = "right"
      .Attributes("class") = "Texto"
    End With
    Controls.Add(txtTexto)
  End Sub

  ''' <summary> Pega ou seta o Texto deste Controle </summary>
  Public Property Text() As String
    Get
      ' Reading never returns the raw typed text: the entry is parsed by ValEx, turned back into a
      ' string and formatted with 2 decimals by Formata_Numeros.
      Return Formatacao.Formata_Numeros(Numeros.ValEx(txtTexto.Value, Numeros.TiposNumerosValEx.ValExNumero).ToString(), 2, False, String.Empty)
    End Get
    Set(ByVal Value As String)
      ' Writing uses the same conversion, so a value set in code is shown in the same two-decimal
      ' form the getter returns.
      txtTexto.Value = Formatacao.Formata_Numeros(Numeros.ValEx(Value, Numeros.TiposNumerosValEx.ValExNumero).ToString(), 2, False, String.Empty)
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
      ' Copied to the inner input so it renders disabled along with the wrapper.
      txtTexto.Enabled = Value
    End Set
  End Property

End Class

End Namespace
