' A sealed web control for whole numbers wraps one inner text box whose width and length limit
' come from optional constructor arguments. The browser filters keys with num_only, and values
' pass through Formatacao.So_Numeros on read and write. Enabled, Focus, ValidationGroup and
' BorderStyle are forwarded to the inner box, and Visual.js is registered before rendering.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Visual.WebForms
    
    ' ***************************************
    ' ****** FICA PROIBIDO ALTERAR ********
    ' ***************************************

    
    <System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.TextBox))> _
    <System.Security.SecuritySafeCritical()> _
    <ToolboxData("<{0}:TextBox_Inteiros runat=server></{0}:TextBox_Inteiros>")> _
  <System.ComponentModel.DefaultProperty("Text")> _
 Public NotInheritable Class TextBox_Inteiros
        Inherits WebControl

        Protected txtTexto As TextBox
        ''' <summary>
        ''' Both arguments are Byte, so each must lie between 0 and 255; the defaults give a box 10
        ''' wide that accepts 9 characters.
        ''' </summary>
        Sub New(Optional ByVal Size As Byte = 10, Optional ByVal MaxLength As Byte = 9)
            MyBase.New()

            txtTexto = New TextBox
            txtTexto.Name = "txtTexto"
            txtTexto.Size = Size
            txtTexto.MaxLength = MaxLength

            txtTexto.Attributes("onkeypress") = "return num_only(event);"
            txtTexto.Style("text-align") = "right"
            txtTexto.Attributes("onfocus") = "this.select();"

            Me.Controls.Add(Me.txtTexto)
        End Sub

        Public Property Text() As String
            Get
                Dim Resultado As String = Formatacao.So_Numeros(txtTexto.Value, False)
                Return Resultado
            End Get
            Set(ByVal value As String)
                Dim Resultado As String = Formatacao.So_Numeros(value, False)
                txtTexto.Value = Resultado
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
        ''' The group is kept in the inner box's Tag rather than in a field of this control, so
        ''' writing Tag directly on the box changes this property too.
        ''' </summary>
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
                ' CellMode receives True only when the style is None; it runs before the base
                ' value is stored, and the getter returns only the base value.
                txtTexto.CellMode(value = BorderStyle.None)
                MyBase.BorderStyle = value
            End Set
        End Property
    End Class

End Namespace
