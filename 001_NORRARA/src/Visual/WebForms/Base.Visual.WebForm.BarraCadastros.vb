' Builds a toolbar for record lists as a composite web control. The constructor creates the
' buttons and the filter text box, sets their captions and styles, and nests them in one generic
' HTML container. Button clicks are passed on as the control's own events. ModoEditar switches
' between a browse layout and an edit layout and sets the form's default button. It writes the
' mode to ViewState, and the Load handler reads it back on every request, so the mode survives
' postbacks.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Visual.WebForms

    <System.Security.SecuritySafeCritical>
    <ToolboxData("<{0}:BarraCadastros runat=server></{0}:BarraCadastros>")>
    <ToolboxBitmap(GetType(WebControls.Button))>
    <DefaultProperty("FiltrarPor")>
    Public NotInheritable Class BarraCadastros
        Inherits WebControl
        Implements INamingContainer

        Public Sub New()
            ClientIDMode = ClientIDMode.Static

            'acima dá certo, vc pode usar
            '[VIewState-UniqueID]Name="[UniqueID]" para acessar VIewState

            btnNovo.Text = aw.ld(538225151)
            ' The hide flags still hold their False defaults here. The Ocultar* settings only take
            ' effect when the ModoEditar setter recomputes visibility, and the Load handler does
            ' that on every request.
            btnNovo.Visible = Not (OcultarNovo)
            btnNovo.CssClass = aw.ld(538238700)

            btnExcluir.Text = aw.ld(538238722)
            btnExcluir.Visible = Not (OcultarExcluir)
            btnExcluir.CssClass = aw.ld(538238736)

            btnAtualizar.Text = aw.ld(538238757)
            btnAtualizar.Visible = True
            btnAtualizar.CssClass = aw.ld(538238773)

            btnFechar.Text = aw.ld(538238795)
            btnFechar.Visible = Not (OcultarFechar)
            btnFechar.CssClass = aw.ld(538238808)

            txtFiltrarPor.Text = String.Empty
            txtFiltrarPor.Width = 100
            txtFiltrarPor.MaxLength = 50
            txtFiltrarPor.Visible = True
            txtFiltrarPor.CssClass = aw.ld(538238830)
            txtFiltrarPor.Attributes(aw.ld(538238876)) = aw.ld(538238894)

            btnCancelar.Text = aw.ld(538238910)
            btnCancelar.Visible = False
            btnCancelar.CausesValidation = False
            ' &= appends to any value the attribute already has instead of replacing it. Both save
            ' buttons below append the same attribute.
            btnCancelar.Attributes(aw.ld(538238925)) &= aw.ld(538238939)
            btnCancelar.CssClass = aw.ld(538238974)

            btnGravar.Text = aw.ld(538234900)
            btnGravar.Attributes(aw.ld(538238925)) &= aw.ld(538238939)
            btnGravar.Visible = False
            btnGravar.CssClass = aw.ld(538238700)

            btnGravar2.Text = aw.ld(538234913)
            btnGravar2.Attributes(aw.ld(538238925)) &= aw.ld(538238939)
            btnGravar2.Visible = False
            btnGravar2.CssClass = aw.ld(538238700)

            CssClass = aw.ld(538234937)

            ' Children render in the order they are added here.
            Dim Esq As New HtmlControls.HtmlGenericControl(aw.ld(538234958))
            Esq.Attributes(aw.ld(538234968)) = aw.ld(538234980)
            Esq.Controls.Add(btnAtualizar)
            Esq.Controls.Add(btnNovo)
            Esq.Controls.Add(txtFiltrarPor)
            Esq.Controls.Add(btnExcluir)
            Esq.Controls.Add(btnGravar2)
            Esq.Controls.Add(btnGravar)
            Esq.Controls.Add(btnCancelar)
            Esq.Controls.Add(btnFechar)

            Controls.Add(Esq)
        End Sub


        Public Event Novo()
        Public Event Excluir()
        Public Event Atualizar(ByVal FiltrarPor As String)
        Public Event Fechar()
        Public Event Gravar()
        Public Event GravarSemFechar(ByRef GravadoOk As Boolean)
        Public Event Cancelar()

        Private WithEvents btnNovo As New Button
        Private WithEvents btnExcluir As New Button
        Private WithEvents btnAtualizar As New Button
        Private WithEvents btnFechar As New Button
        Private WithEvents txtFiltrarPor As New System.Web.UI.WebControls.TextBox
        Private WithEvents btnGravar As New Button
        Private WithEvents btnGravar2 As New Button
        Private WithEvents btnCancelar As New Button
        ''' <summary>
        ''' These fields only store the hide flags, which the ModoEditar setter reads when it
        ''' recomputes visibility.
        ''' </summary>
        Private _ocultarFechar As Boolean = False, _ocultarNovo As Boolean = False, _ocultarExcluir As Boolean = False

        Public Property AutoRegistrarBlocoCSS As Boolean
        Public Property OcultarNovo As Boolean
            Get
                Return _ocultarNovo
            End Get
            Set(ByVal value As Boolean)
                _ocultarNovo = value
            End Set
        End Property
        Public Property OcultarExcluir As Boolean
            Get
                Return _ocultarExcluir
            End Get
            Set(ByVal value As Boolean)
                _ocultarExcluir = value
            End Set
        End Property
        Public Property OcultarFechar As Boolean
            Get
                Return _ocultarFechar
            End Get
            Set(ByVal value As Boolean)
                _ocultarFechar = value
            End Set
        End Property
        Public Property CaptionExcluir As String
            Get
                Return btnExcluir.Text
            End Get
            Set(ByVal value As String)
                btnExcluir.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Both the ModoEditar setter and AjustarDefaultButtonForm read this, so it must be set
        ''' before ModoEditar to affect the second save button and the default button.
        ''' </summary>
        Public Property ExibirGravarSemFechar As Boolean = False

        Public Property FiltrarPor As String
            Get
                Return txtFiltrarPor.Text
            End Get
            Set(ByVal value As String)
                txtFiltrarPor.Text = value
            End Set
        End Property

        Private Sub btnAtualizar_Click(sender As Object, e As EventArgs) Handles btnAtualizar.Click
            ' If TextChanged already raised Atualizar in this postback, the click does not raise
            ' it again. ASP.NET raises change events before the postback click, so editing the
            ' filter and then clicking Atualizar gives one Atualizar, not two.
            If Not permitirEventoTextChanged Then RaiseEvent Atualizar(txtFiltrarPor.Text)
            txtFiltrarPor.Focus()
        End Sub

        Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click
            RaiseEvent Excluir()
        End Sub

        Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
            RaiseEvent Fechar()
        End Sub

        Private Sub BarraCadastros_Novo1(sender As Object, e As EventArgs) Handles btnNovo.Click
            RaiseEvent Novo()
        End Sub

        Protected Overrides Sub OnPreRender(e As EventArgs)
            Base.RegistraScript(Me, Page, aw.ld(538235009), aw.ld(538235032), True)

            ' The script is registered on every render. The CSS goes either through the
            ' registration helper or through the helper that adds the bar style to the page.
            If Me.AutoRegistrarBlocoCSS Then
                Base.RegistraCSS(Me, Page, aw.ld(538235056), aw.ld(538235080), False, False)
            Else
                Base.AdicionarEstiloBarraCadastros(Page)
            End If

            MyBase.OnPreRender(e)
        End Sub

        Public Property ModoEditar As Boolean
            Get
                Return _modoEditar
            End Get
            Set(ByVal value As Boolean)
                _modoEditar = value

                ' The edit layout hides the browse buttons and the filter and shows Cancelar and
                ' Gravar. The browse layout is the reverse, and each Ocultar* flag can keep its
                ' button hidden. For example, OcultarFechar True with ModoEditar False hides
                ' Fechar and shows Atualizar.
                btnAtualizar.Visible = Not (_modoEditar)
                btnNovo.Visible = Not (_ocultarNovo) AndAlso Not (_modoEditar)
                btnExcluir.Visible = Not (_ocultarExcluir) AndAlso Not (_modoEditar)
                btnFechar.Visible = Not (_ocultarFechar) AndAlso Not (_modoEditar)
                txtFiltrarPor.Visible = Not (_modoEditar)

                btnCancelar.Visible = _modoEditar
                btnGravar.Visible = _modoEditar
                ' The second save button needs both edit mode and ExibirGravarSemFechar.
                btnGravar2.Visible = _modoEditar And ExibirGravarSemFechar

                ' This uses Page.Form, so the control must be on a page with a server form before
                ' the property is set.
                AjustarDefaultButtonForm()

                ' The mode is stored as 1 or 0, and the Load handler compares it with 1.
                ViewState(aw.ld(538235105)) = IIf(value, 1, 0)
            End Set
        End Property
        Dim _modoEditar As Boolean

        Public Property DesativarNovo As Boolean
            Get
                ' The value is inverted: True disables btnNovo but does not hide it.
                Return Not btnNovo.Enabled
            End Get
            Set(ByVal value As Boolean)
                btnNovo.Enabled = Not value
            End Set
        End Property

        ''' <summary>
        ''' Pressing Enter in a field submits the form's default button. In edit mode that is the
        ''' save button the user can see. In browse mode it is Atualizar, and focus also goes to the
        ''' filter box.
        ''' </summary>
        Private Sub AjustarDefaultButtonForm()
            If _modoEditar Then
                If ExibirGravarSemFechar Then
                    Page.Form.DefaultButton = btnGravar2.UniqueID
                Else
                    Page.Form.DefaultButton = btnGravar.UniqueID
                End If
            Else
                Page.Form.DefaultButton = btnAtualizar.UniqueID
                Page.Form.DefaultFocus = txtFiltrarPor.UniqueID
                txtFiltrarPor.Focus()
            End If
        End Sub

        Private Sub BarraCadastros_Load(sender As Object, e As EventArgs) Handles Me.Load
            ' Any stored value other than 1 gives browse mode. Going through the property, not the
            ' field, rebuilds visibility and the default button on each request.
            ModoEditar = Val(ViewState(aw.ld(538235105))) = 1
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            RaiseEvent Cancelar()
        End Sub

        Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
            RaiseEvent Gravar()
        End Sub

        Private Sub txtFiltrarPor_TextChanged(sender As Object, e As EventArgs) Handles txtFiltrarPor.TextChanged
            ' Raised with the current text when the box's text changed in a postback. The flag set
            ' below stops btnAtualizar's click from raising it again.
            RaiseEvent Atualizar(txtFiltrarPor.Text)
            txtFiltrarPor.Focus()
            permitirEventoTextChanged = True

        End Sub

        Private Sub btn_GravarSemFechar(sender As Object, e As EventArgs) Handles btnGravar2.Click

            RaiseEvent GravarSemFechar(False)
        End Sub

        ''' <summary>
        ''' This is not kept in ViewState, so it starts False on every request and only links
        ''' TextChanged and the click within one postback.
        ''' </summary>
        Dim permitirEventoTextChanged As Boolean = False
    End Class
End Namespace
