' Wraps one inner TextBox for entering a date, filtered by SoDatas on each keypress and checked by
' DateCheck when the field loses focus. Text accepts only strings IsDate recognises and normalises
' them to DD/MM/YYYY through Formata_Data, turning anything else into an empty string. Focus and
' Enabled go to the inner box, and OnPreRender registers the shared numeric script.
Imports System.Web.UI
Imports System.ComponentModel
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.HttpContext
Imports System.Web.UI.TemplateControl

Namespace Visual.WebForms

<Security.SecuritySafeCritical()> _
<DefaultProperty("Text"), ToolboxData("<{0}:TextBox_Datas runat=server></{0}:TextBox_Datas>")> _
<System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.TextBox))> _
Public NotInheritable Class TextBox_Datas
  Inherits WebControl

  Protected txtTexto As New TextBox
  Public Sub New()
    With txtTexto
      .Name = "Texto"
      .Size = 15
      ' MaxLength 10 fits a DD/MM/YYYY date.
      .MaxLength = 10
      .Attributes("OnKeypress") = "SoDatas(this)"
      .Attributes("OnBlur") = "DateCheck(this)"
      .Style("TEXT-ALIGN") = "center"
      .Attributes("class") = "Texto"
    End With
    Controls.Add(txtTexto)
  End Sub

  ''' <summary> Pega ou seta o Texto deste Controle </summary>
  Public Property Text() As String
    Get
      ' IsDate follows the current culture, so the strings accepted as dates depend on the
      ' server's regional settings; accepted text comes back in DD/MM/YYYY, and anything else
      ' reads as empty.
      If IsDate(txtTexto.Value) And Trim(txtTexto.Value) <> String.Empty Then
        Return Formatacao.Formata_Data(Trim(txtTexto.Value), Formatacao.FormatoDatas.DD_Slash_MM_Slash_YYYY, False)
      Else
        Return String.Empty
      End If
    End Get
    Set(ByVal Value As String)
      ' The setter applies the same test, so an unparsable value clears the box rather than being
      ' shown.
      If IsDate(Value) And Trim(Value) <> String.Empty Then
        txtTexto.Value = Formatacao.Formata_Data(Trim(Value), Formatacao.FormatoDatas.DD_Slash_MM_Slash_YYYY, False)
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
      ' The inner input follows the wrapper's Enabled so it renders disabled too.
      txtTexto.Enabled = Value
    End Set
  End Property

  Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
    Base.RegistraScript(Me, Page, "SoNumeros", "/GlobalScripts/SoNumeros.js", True)
    MyBase.OnPreRender(e)
  End Sub

End Class

End Namespace
