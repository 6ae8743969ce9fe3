' Wraps one inner TextBox for a barcode, filtered client-side by SoEAN, and keeps it as plain
' digits. IsValidBarCode checks the EAN-13 check digit of the current entry through
' Digitos.CalculaDigitoBarrasEAN13. Focus and Enabled go to the inner box, and OnPreRender
' registers the shared numeric script.
Imports System.Web.UI
Imports System.ComponentModel
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.HttpContext
Imports System.Web.UI.TemplateControl

Namespace Visual.WebForms

<Security.SecuritySafeCritical()> _
<DefaultProperty("Text"), ToolboxData("<{0}:TextBox_CodigoBarras runat=server></{0}:TextBox_CodigoBarras>")> _
<System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.TextBox))> _
Public NotInheritable Class TextBox_CodigoBarras
  Inherits WebControl

  Protected txtTexto As New TextBox
  Public Sub New()
    With txtTexto
      .Name = "Texto"
      .Size = 15
      .MaxLength = 13
      .Attributes("OnKeypress") = "SoEAN(this)"
      .Style("TEXT-ALIGN") = "center"
      .Attributes("class") = "Texto"
    End With
    Controls.Add(txtTexto)
  End Sub

  ''' <summary> Pega ou seta o Texto deste Controle </summary>
  Public Property Text() As String
    Get
      ' Get and set both reduce to digits with no formatting, so a value written in code reads
      ' back unchanged apart from dropped non-digits.
      Return Formatacao.So_Numeros(txtTexto.Value, False)
    End Get
    Set(ByVal Value As String)
      Dim Valor As String = Formatacao.So_Numeros(Value, False)
      txtTexto.Value = Valor
    End Set
  End Property

  ''' <summary> Permite Jogar o Foco Neste Controle </summary>
  Public Overrides Sub Focus()
    txtTexto.Focus()
  End Sub

  Public Overrides Property Enabled() As Boolean
    Get
      Return MyBase.Enabled
    End Get
    Set(ByVal Value As Boolean)
      MyBase.Enabled = Value
      txtTexto.Enabled = Value
    End Set
  End Property

  Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
    Base.RegistraScript(Me, Page, "SoNumeros", "/GlobalScripts/SoNumeros.js", True)
    MyBase.OnPreRender(e)
  End Sub

  ''' <summary> Valida-se a DV do Codigo de Barras no formato EAN13 </summary>
  Public Function IsValidBarCode() As Boolean
    ' Validation works on the digits now in the box, not on the raw typed text.
    Dim strCodigoBarras As String = Formatacao.So_Numeros(txtTexto.Value, False)
    ' A blank entry counts as valid, so this check alone does not make the field required.
    If strCodigoBarras.Trim = String.Empty Then
      Return True
    End If
    ' Extra digits are cut off, keeping only the first 13.
    If strCodigoBarras.Length > 13 Then
      strCodigoBarras = Left(strCodigoBarras, 13)
    End If
    ' After the cut, only exactly 13 digits reach the check: the first 12 go to
    ' CalculaDigitoBarrasEAN13 and the result is compared with the 13th. For "7891234567895" the
    ' result for "789123456789" is compared with 5, while "12345" returns False.
    If strCodigoBarras.Length > 12 Then
      Return Digitos.CalculaDigitoBarrasEAN13(Left(strCodigoBarras, 12)) = CInt(Val(Right(strCodigoBarras, 1)))
    Else
      Return False
    End If
  End Function

End Class

End Namespace
