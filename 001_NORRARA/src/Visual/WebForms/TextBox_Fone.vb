' A sealed web control for phone numbers wraps one inner text box that is left-aligned and 17
' characters long. In the browser, the FormataFone script reformats the value on blur and on
' paste. On the server, values pass through Formatacao.So_Numeros on both read and write.
' Visual.js is registered before rendering, and Enabled and Focus are forwarded to the inner box.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Visual.WebForms
    
    ' ***************************************
    ' ****** FICA PROIBIDO ALTERAR ********
    ' ***************************************

    
    <System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.TextBox))> _
    <System.ComponentModel.DefaultProperty("Text")> _
    <ToolboxData("<{0}:TextBox_Fone runat=server></{0}:TextBox_Fone>")> _
    Public NotInheritable Class TextBox_Fone
        Inherits WebControl

        Protected txtTexto As TextBox

        Public Sub New()
            MyBase.new()

            txtTexto = New TextBox
            txtTexto.Name = "txtTexto"
            txtTexto.Size = 17
            txtTexto.MaxLength = 17

            ' There is no keypress filter here, so the value is reformatted only when the box
            ' loses focus or receives pasted text.
            txtTexto.Attributes("onblur") = "FormataFone(this)"
            txtTexto.Attributes("onpaste") = "FormataFone(this)"
            txtTexto.Style("text-align") = "left"
            txtTexto.Attributes("onfocus") = "this.select();"

            Me.Controls.Add(txtTexto)
        End Sub

        Public Property Text() As String
            Get
                Dim Resultado As String
                ' The value is read back through the same call used on assignment, so whatever
                ' FormataFone left in the box is converted again on the server.
                Resultado = Formatacao.So_Numeros(txtTexto.Value, False)
                Return Resultado
            End Get
            Set(ByVal value As String)
                txtTexto.Value = Formatacao.So_Numeros(value, False)
            End Set
        End Property

        ' Seta o foco na caixa de texto 
        Public Overrides Sub Focus()
            txtTexto.Focus()
        End Sub

        ' Insere os scripts do controle na página 
        Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
            Base.RegistraScript(Me, Me.Page, "TextBox_Decimais", "Visual.js", True)

            MyBase.OnPreRender(e)
        End Sub

        Public Overrides Property Enabled() As Boolean
            Get
                Return MyBase.Enabled
            End Get
            Set(ByVal value As Boolean)
                MyBase.Enabled = value
                txtTexto.Enabled = value
            End Set
        End Property
    End Class

End Namespace
