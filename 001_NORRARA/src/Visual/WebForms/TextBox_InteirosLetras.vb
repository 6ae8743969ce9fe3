' A sealed web control wraps one inner text box that is left-aligned, 15 wide and limited to 13
' characters by default. The browser filters keys with num_only_2letras, and Text passes through
' Replace on both read and write. MaxLength, ValidationGroup, Enabled, BorderStyle and Focus are
' forwarded to the inner box, and Visual.js is registered before rendering.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Visual.WebForms
    
    ' ***************************************
    ' ****** FICA PROIBIDO ALTERAR ********
    ' ***************************************

    <System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.TextBox))> _
    <ToolboxData("<{0}:TextBox_InteirosLetras runat=server></{0}:TextBox_InteirosLetras>")> _
    <System.Security.SecuritySafeCritical()> _
    <System.ComponentModel.DefaultProperty("Text")> _
    Public NotInheritable Class TextBox_InteirosLetras
        Inherits WebControl

        Protected txtTexto As TextBox

        Public Sub New()
            MyBase.New()

            txtTexto = New TextBox
            txtTexto.Name = "txtTexto"
            txtTexto.Size = 15
            ' The limit is shorter than the display width; the MaxLength property below can change
            ' it after construction.
            txtTexto.MaxLength = 13

			' A false return from this handler cancels the key, so characters rejected by
			' num_only_2letras are never typed.
			txtTexto.Attributes("onkeypress") = "return num_only_2letras(event);"
			txtTexto.Style("text-align") = "left"
			txtTexto.Attributes("onfocus") = "this.select();"
            Me.Controls.Add(Me.txtTexto)
        End Sub

        Public Property Text() As String
            Get
                Return Replace(txtTexto.Value, String.Empty, String.Empty)
            End Get
            Set(ByVal value As String)
                txtTexto.Value = Replace(value, String.Empty, String.Empty)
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

        ''' <summary>
        ''' Unlike the other controls here, this one exposes the length limit, reading and writing
        ''' the inner box directly with no separate copy kept.
        ''' </summary>
        Public Property MaxLength() As Integer
            Get
                Return txtTexto.MaxLength
            End Get
            Set(ByVal value As Integer)
                txtTexto.MaxLength = value
            End Set
        End Property

        Public Property ValidationGroup() As String
            Get
                Return txtTexto.Tag
            End Get
            Set(ByVal value As String)
                txtTexto.Tag = value
            End Set
        End Property

        ' Indica a forma da borda
        Public Overrides Property BorderStyle() As BorderStyle
            Get
                Return MyBase.BorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                ' Passes True to CellMode only for BorderStyle.None, and does so before storing
                ' the style on the base control.
                txtTexto.CellMode(value = BorderStyle.None)
                MyBase.BorderStyle = value
            End Set
        End Property
    End Class

End Namespace
