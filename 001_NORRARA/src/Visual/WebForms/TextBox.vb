Imports System.ComponentModel
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports System.Web.UI.HtmlControls

Namespace Visual.WebForms

''' <summary>
''' HTML input whose Text is its Value, with a Tag kept in ViewState and an Enabled that maps to
''' Disabled.
''' </summary>
<Security.SecuritySafeCritical()> _
<DefaultProperty("Text"), ToolboxData("<{0}:TextBox runat=server></{0}:TextBox>")> _
Public NotInheritable Class TextBox
  Inherits HtmlInputText

  ''' <summary> Pega ou seta o valor desta TextBox </summary>
  <DefaultValue(""), Localizable(True), Bindable(True), Category("Appearance")> _
  Public Property Tag() As String
    Get
      ' Tag survives postbacks through ViewState. When unset, it reads as an empty string.
      Dim s As String = CStr(ViewState("Tag"))
      If s Is Nothing Then
        Return String.Empty
      Else
        Return s
      End If
    End Get
    Set(ByVal Value As String)
      ViewState("Tag") = Value
    End Set
  End Property

  ''' <summary> Pega ou seta o Texto desta TextBox </summary>
  Public Property Text() As String
    Get
      Return Me.Value
    End Get
    Set(ByVal Value As String)
      Me.Value = Value
    End Set
  End Property

  Protected Overloads Overrides Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As System.Collections.Specialized.NameValueCollection) As Boolean
    Try
      ' An exception while loading posted data is swallowed and reported as no change, so no
      ' change event is raised for that post.
      Return MyBase.LoadPostData(postDataKey, postCollection)
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary> Controla se esta &lt;INPUT&gt; deve estar Habilitado ou não </summary>
  Public Property Enabled() As Boolean
    Get
      Return Not Me.Disabled
    End Get
    Set(ByVal Value As Boolean)
      Me.Disabled = Not Value
    End Set
  End Property

  ''' <summary> Sub que formata esta TextBox para Modo Célula (ou não) </summary>
  Public Sub CellMode(ByVal IsCellMode As Boolean)
    If IsCellMode Then
      Me.Style("BORDER") = "SOLID 1px #000000"
      Me.Style("background") = "#EEEEEE"
    Else
      Me.Style("BORDER") = "SOLID 0px #FFFFFF"
      Me.Style("background") = "#FFFFFF"
    End If
  End Sub

End Class

End Namespace
