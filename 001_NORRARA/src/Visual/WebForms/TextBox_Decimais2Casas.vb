' Two sealed web controls, one for two decimal places and one for three, each wrap a single inner
' text box that the constructor creates and adds as the only child control. The browser side is
' set up through attributes: a keypress filter, right alignment and select-all on focus. On the
' server, every value read or written passes through Formatacao.Formata_Numeros with the matching
' decimal count. Before rendering, each control registers the Visual.js script, and Enabled and
' Focus are forwarded to the inner box.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Visual.WebForms
    
    ' ***************************************
    ' ****** FICA PROIBIDO ALTERAR ********
    ' ***************************************

    <System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.TextBox))> _
    <ToolboxData("<{0}:TextBox_Decimais2Casas runat=server></{0}:TextBox_Decimais2Casas>")> _
    <System.Security.SecuritySafeCritical()> _
    <System.ComponentModel.DefaultProperty("Text")> _
    Public NotInheritable Class TextBox_Decimais2Casas
        Inherits WebControl

        ''' <summary>
        ''' Inner input that holds the actual value; every property of this control reads or writes
        ''' through it.
        ''' </summary>
        Protected txtTexto As TextBox

        Public Sub New()
            MyBase.New()

            txtTexto = New TextBox
            txtTexto.Name = "txtTexto"
            txtTexto.Size = 10
            ' MaxLength caps the typed value at 10 characters; the three-decimal variant below
            ' uses 12 for both width and limit.
            txtTexto.MaxLength = 10

            ' Returning false from a keypress handler cancels the key in the browser, so any key
            ' num_only_2casadec rejects never reaches the box.
            txtTexto.Attributes("onkeypress") = "return num_only_2casadec(event);"
            txtTexto.Style("text-align") = "right"
            ' Selecting the whole value on focus lets a newly typed number replace the old one
            ' instead of being added to it.
            txtTexto.Attributes("onfocus") = "this.select();"

            Me.Controls.Add(Me.txtTexto)
        End Sub

        Public Property Text() As String
            Get
                ' Formatting is applied on read as well as on write, so text typed in the browser
                ' comes back through the same call as a value assigned from code.
                Dim Resultado As String = Formatacao.Formata_Numeros(txtTexto.Value, 2, False, String.Empty)
                Return Resultado
            End Get
            Set(ByVal value As String)
                txtTexto.Value = Formatacao.Formata_Numeros(value, 2, False, String.Empty)
            End Set
        End Property

        ' Seta o foco na caixa de texto 
        Public Overrides Sub Focus()
            txtTexto.Focus()
        End Sub

        ' Insere os scripts do controle na página 
        Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
            ' Every control in these files passes this same key and file; the script functions
            ' named in the constructor's handlers must be on the page for typing to be filtered.
            Base.RegistraScript(Me, Me.Page, "TextBox_Decimais", "Visual.js", True)
            MyBase.OnPreRender(e)
        End Sub

        Public Overrides Property Enabled() As Boolean
            Get
                Return MyBase.Enabled
            End Get
            Set(ByVal value As Boolean)
                ' The base state is set first and then copied to the inner box, because the box is
                ' what renders as the input; the getter reads only the base value.
                MyBase.Enabled = value
                txtTexto.Enabled = value
            End Set
        End Property

    End Class

    <System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.TextBox))> _
 <System.Security.SecuritySafeCritical()> _
 <System.ComponentModel.DefaultProperty("Text")> _
 <ToolboxData("<{0}:TextBox_Decimais3Casas runat=server></{0}:TextBox_Decimais3Casas>")> _
    Public NotInheritable Class TextBox_Decimais3Casas
        Inherits WebControl
        Protected txtTexto As TextBox

        Public Sub New()
            MyBase.New()

            txtTexto = New TextBox
            txtTexto.Name = "txtTexto"
            txtTexto.Size = 12
            txtTexto.MaxLength = 12

            ' Same pattern as the two-decimal control, but keys are filtered by num_only_3casadec
            ' and up to 12 characters are allowed.
            txtTexto.Attributes("onkeypress") = "return num_only_3casadec(event);"
            txtTexto.Style("text-align") = "right"
            txtTexto.Attributes("onfocus") = "this.select();"

            Me.Controls.Add(txtTexto)
        End Sub

        Public Property Text() As String
            Get
                ' The decimal count 3 passed here matches the three-decimal key filter; the setter
                ' uses the same count, so values assigned and values read agree.
                Return Formatacao.Formata_Numeros(txtTexto.Value, 3, False, String.Empty)
            End Get
            Set(ByVal value As String)
                txtTexto.Value = Formatacao.Formata_Numeros(value, 3, False, String.Empty)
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
