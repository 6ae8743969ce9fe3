Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Security

Namespace Visual

    ''' <summary>
    ''' Botão Excluir Padrão NORRARA
    ''' </summary>
    <SecuritySafeCritical>
    Public NotInheritable Class ButtonExcluir
        Inherits Button

        Public Sub New()
            InitializeComponent()

            ' Restrições
            MyBase.MinimumSize = New Size(60, 24)
            ' GrowAndShrink fits the button to its caption, while MinimumSize keeps it at least 60
            ' by 24. A caption narrower than 60 pixels still gets a 60 by 24 button.
            MyBase.AutoSize = True
            MyBase.AutoSizeMode = AutoSizeMode.GrowAndShrink
            ' Top and right anchoring keeps the button at the parent's right edge when the form is
            ' resized.
            MyBase.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            ' The starting size equals the minimum, so auto-size only ever grows the button for a
            ' wider caption.
            MyBase.Size = New Size(60, 24)
            MyBase.Text = "Excluir"
            MyBase.UseVisualStyleBackColor = True

        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso Me.components IsNot Nothing Then
                    Me.components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private Sub nBtnExcluir_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ' A button no longer on this form, for example disposed, drops its handler instead.
            If Me.FindForm IsNot sender Then
                RemoveHandler DirectCast(sender, Form).KeyDown, AddressOf nBtnExcluir_KeyDown
                KeyDown_Primeiro = False
                Exit Sub
            End If
            If e.KeyCode = Keys.E And e.Control Then
                ' Handled is set before the Enabled and Visible test. Ctrl+E is therefore consumed
                ' even while the button is disabled or hidden.
                e.Handled = True
                If Me.Enabled And Me.Visible Then
                    PerformClick()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Raises Click straight through OnClick, and the KeyDown handler makes the Enabled and
        ''' Visible check itself. A call made through a variable typed as Button reaches the base
        ''' PerformClick instead, because this method shadows rather than overrides.
        ''' </summary>
        Shadows Sub PerformClick()

            OnClick(New EventArgs())

        End Sub

        ''' <summary>
        ''' Set once the form's KeyDown handler is attached, so repeated Paint events add only one
        ''' subscription. The KeyDown handler clears it once the button leaves that form.
        ''' </summary>
        Dim KeyDown_Primeiro As Boolean

        ''' <summary>
        ''' The form's KeyDown is hooked on the first Paint, not in the constructor. During
        ''' construction the button has no parent, so FindForm returns Nothing. A Paint only happens
        ''' once the button sits on a form. The form raises KeyDown for keys pressed in its child
        ''' controls only when its KeyPreview is True.
        ''' </summary>
        Private Sub nBtnExcluir_PaintPrimeiro(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
            If Not KeyDown_Primeiro Then
                Dim f As Form = Me.FindForm
                If f IsNot Nothing Then
                    AddHandler f.KeyDown, AddressOf nBtnExcluir_KeyDown
                    KeyDown_Primeiro = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property ImageList As ImageList
            Get
                ' These read-only overloads hide the base setters from the designer and from code
                ' typed as this class. Hidden serialization stops the designer from writing
                ' assignments that would not compile against a read-only property. Code holding
                ' the button as a Button still reaches the base properties.
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Editable(False)>
        <Bindable(False)>
        <Browsable(False)>
        Public Overloads ReadOnly Property ImageIndex As Integer
            Get
                ' Nothing converts to 0 for an Integer.
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property ImageKey As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Alinhamento da imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property ImageAlign As ContentAlignment
            Get
                ' Always reports BottomCenter, whatever the base property holds.
                Return ContentAlignment.BottomCenter
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem de fundo do controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property BackgroundImage As Image
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Layout da imagem de fundo de controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property BackgroundImageLayout As ImageLayout
            Get
                ' The base value is exposed read-only, with no fixed value forced.
                Return MyBase.BackgroundImageLayout
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem de utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property Image As Image
            Get
                Return MyBase.Image
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Tamanho do controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property Size As Size
            Get
                ' Size is read-only here so that the constructor's layout rules stand. The actual
                ' size still changes through auto-size.
                Return MyBase.Size
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property UseVisualStyleBackColor As Boolean
            Get
                Return MyBase.UseVisualStyleBackColor
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property Text As String
            Get
                Return MyBase.Text
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property Anchor As AnchorStyles
            Get
                Return MyBase.Anchor
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property AutoSize As Boolean
            Get
                Return MyBase.AutoSize
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property AutoSizeMode As AutoSizeMode
            Get
                Return MyBase.AutoSizeMode
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Botão Fechar Padrão NORRARA
    ''' </summary>
    <SecuritySafeCritical>
    Public NotInheritable Class ButtonFechar
        Inherits Button

        Public Sub New()
            InitializeComponent()

            ' Restrições
            MyBase.MinimumSize = New Size(60, 24)
            ' Caption-fitted width, never below the 60 by 24 minimum.
            MyBase.AutoSize = True
            MyBase.AutoSizeMode = AutoSizeMode.GrowAndShrink
            ' Top and right anchoring keeps the button at the parent's right edge when the form is
            ' resized.
            MyBase.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            MyBase.Size = New Size(60, 24)
            MyBase.Text = "Fechar"
            MyBase.UseVisualStyleBackColor = True

        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso Me.components IsNot Nothing Then
                    Me.components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private Sub nBtnFechar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ' A button no longer on this form, for example disposed, drops its handler instead.
            If Me.FindForm IsNot sender Then
                RemoveHandler DirectCast(sender, Form).KeyDown, AddressOf nBtnFechar_KeyDown
                KeyDown_Primeiro = False
                Exit Sub
            End If
            If e.KeyCode = Keys.Escape Then
                Dim z As Form = Me.FindForm
                ' Escape closes the form only when some control has focus and that control is none
                ' of the grid or editor types listed. Escape inside those controls is left to
                ' them. Unlike the other shortcuts, Escape is not marked handled, and this
                ' button's Enabled and Visible state is not tested.
                If z.ActiveControl IsNot Nothing AndAlso
                    Not TypeOf z.ActiveControl Is FlexGrid AndAlso
                    Not TypeOf z.ActiveControl Is EnterExemptControlA AndAlso
                    Not TypeOf z.ActiveControl Is GridComboEditor AndAlso
                    Not TypeOf z.ActiveControl Is DateEditingControl AndAlso
                    Not TypeOf z.ActiveControl Is SoftCalendarView Then
                    PerformClick()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Raises Click directly, which runs the Click handler below and closes the form.
        ''' </summary>
        Shadows Sub PerformClick()
            OnClick(New EventArgs())
        End Sub

        ''' <summary>
        ''' Closing is done here, so Escape and a mouse click take the same path. Off a form, the
        ''' click does nothing.
        ''' </summary>
        Private Sub nBtnFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
            Dim f As Form = Me.FindForm
            If f IsNot Nothing Then f.Close()
        End Sub

        ''' <summary>
        ''' Guards the one-time hook; cleared when the button leaves that form.
        ''' </summary>
        Dim KeyDown_Primeiro As Boolean

        ''' <summary>
        ''' Hooks the form's KeyDown on first Paint, for the same reason as ButtonExcluir.
        ''' </summary>
        Private Sub nBtnFechars_PaintPrimeiro(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
            If Not KeyDown_Primeiro Then
                Dim f As Form = Me.FindForm
                If f IsNot Nothing Then
                    AddHandler f.KeyDown, AddressOf nBtnFechar_KeyDown
                    ' On a modal form, a button whose DialogResult is Cancel sets the form's
                    ' DialogResult to Cancel when clicked.
                    Me.DialogResult = DialogResult.Cancel
                    ' Clearing CancelButton stops the form from mapping Escape to a button by
                    ' itself. Escape then acts only through the KeyDown filter above, with its
                    ' exceptions. Any CancelButton the form had set is overwritten here.
                    f.CancelButton = Nothing
                    KeyDown_Primeiro = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property ImageList As ImageList
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Editable(False)>
        <Bindable(False)>
        <Browsable(False)>
        Public Overloads ReadOnly Property ImageIndex As Integer
            Get
                ' Nothing converts to 0 for an Integer.
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Editable(False)>
        <Bindable(False)>
        <Browsable(False)>
        Public Overloads ReadOnly Property ImageKey As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Alinhamento da imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property ImageAlign As ContentAlignment
            Get
                ' Always reports BottomCenter, whatever the base property holds.
                Return ContentAlignment.BottomCenter
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem de fundo do controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property BackgroundImage As Image
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Layout da imagem de fundo de controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property BackgroundImageLayout As ImageLayout
            Get
                Return MyBase.BackgroundImageLayout
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem de utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property Image As Image
            Get
                Return MyBase.Image
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Tamanho do controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property Size As Size
            Get
                ' Read-only so the constructor's layout rules stand.
                Return MyBase.Size
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property UseVisualStyleBackColor As Boolean
            Get
                Return MyBase.UseVisualStyleBackColor
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property Text As String
            Get
                Return MyBase.Text
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property Anchor As AnchorStyles
            Get
                Return MyBase.Anchor
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property AutoSize As Boolean
            Get
                Return MyBase.AutoSize
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property AutoSizeMode As AutoSizeMode
            Get
                Return MyBase.AutoSizeMode
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Botão Gravar Padrão NORRARA
    ''' </summary>
    <SecuritySafeCritical>
    Public NotInheritable Class ButtonGravar
        Inherits Button

        Public Sub New()
            InitializeComponent()

            ' Restrições
            MyBase.MinimumSize = New Size(60, 24)
            ' Caption-fitted width, never below the 60 by 24 minimum.
            MyBase.AutoSize = True
            MyBase.AutoSizeMode = AutoSizeMode.GrowAndShrink
            ' Keeps the button at the parent's right edge when the form is resized.
            MyBase.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            MyBase.Size = New Size(60, 24)
            MyBase.Text = "Gravar"
            MyBase.UseVisualStyleBackColor = True

        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso Me.components IsNot Nothing Then
                    Me.components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private Sub nBtnGravar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ' A button no longer on this form, for example disposed, drops its handler instead.
            If Me.FindForm IsNot sender Then
                RemoveHandler DirectCast(sender, Form).KeyDown, AddressOf nBtnGravar_KeyDown
                KeyDown_Primeiro = False
                Exit Sub
            End If
            If e.KeyCode = Keys.G And e.Control Then
                ' Ctrl+G is consumed even while the button is disabled or hidden.
                e.Handled = True
                If Me.Enabled And Me.Visible Then
                    PerformClick()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Raises Click through OnClick; the caller tests Enabled and Visible first.
        ''' </summary>
        Shadows Sub PerformClick()

            OnClick(New EventArgs())

        End Sub

        ''' <summary>
        ''' Guards the one-time hook; cleared when the button leaves that form.
        ''' </summary>
        Dim KeyDown_Primeiro As Boolean

        ''' <summary>
        ''' Hooks the form's KeyDown on first Paint, because FindForm is Nothing during
        ''' construction. The form must have KeyPreview True for keys from its child controls to
        ''' arrive.
        ''' </summary>
        Private Sub nBtnGravar_PaintPrimeiro(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
            If Not KeyDown_Primeiro Then
                Dim f As Form = Me.FindForm
                If f IsNot Nothing Then
                    AddHandler f.KeyDown, AddressOf nBtnGravar_KeyDown
                    KeyDown_Primeiro = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property ImageList As ImageList
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Editable(False)>
        <Bindable(False)>
        <Browsable(False)>
        Public Overloads ReadOnly Property ImageIndex As Integer
            Get
                ' Nothing converts to 0 for an Integer.
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Editable(False)>
        <Bindable(False)>
        <Browsable(False)>
        Public Overloads ReadOnly Property ImageKey As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Alinhamento da imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property ImageAlign As ContentAlignment
            Get
                ' Always reports BottomCenter, whatever the base property holds.
                Return ContentAlignment.BottomCenter
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem de fundo do controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property BackgroundImage As Image
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Layout da imagem de fundo de controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property BackgroundImageLayout As ImageLayout
            Get
                Return MyBase.BackgroundImageLayout
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem de utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property Image As Image
            Get
                Return MyBase.Image
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Tamanho do controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property Size As Size
            Get
                ' Read-only so the constructor's layout rules stand.
                Return MyBase.Size
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property UseVisualStyleBackColor As Boolean
            Get
                Return MyBase.UseVisualStyleBackColor
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property Text As String
            Get
                Return MyBase.Text
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property Anchor As AnchorStyles
            Get
                Return MyBase.Anchor
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property AutoSize As Boolean
            Get
                Return MyBase.AutoSize
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property AutoSizeMode As AutoSizeMode
            Get
                Return MyBase.AutoSizeMode
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Botão Imprimir Padrão NORRARA
    ''' </summary>
    <SecuritySafeCritical>
    Public NotInheritable Class ButtonImprimir
        Inherits Button

        Public Sub New()
            InitializeComponent()

            ' The button starts disabled. It stays so until PermiteImprimir(True) is called.
            Me.PermiteImprimir(False)
            ' 
            ' nBtnImprimir
            MyBase.Image = ResLib.RecImagem("Impressora", 16)
            ' This is a square icon-only button with no caption. AutoSize and MinimumSize are not
            ' set here, so the size stays 24 by 24.
            MyBase.Size = New Size(24, 24)
            MyBase.UseVisualStyleBackColor = True
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso Me.components IsNot Nothing Then
                    Me.components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private Sub nBtnImprimir_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ' A button no longer on this form, for example disposed, drops its handler instead.
            If Me.FindForm IsNot sender Then
                RemoveHandler DirectCast(sender, Form).KeyDown, AddressOf nBtnImprimir_KeyDown
                KeyDown_Primeiro = False
                Exit Sub
            End If
            If e.KeyCode = Keys.I And e.Control Then
                e.Handled = True
                If Me.Enabled And Me.Visible Then
                    PerformClick()
                End If
            End If
        End Sub

        Sub PermiteImprimir(ByVal Permite As Boolean)
            Me.Enabled = Permite
        End Sub

        ''' <summary>
        ''' Raises Click directly; the KeyDown handler makes the Enabled and Visible check.
        ''' </summary>
        Shadows Sub PerformClick()
            OnClick(New EventArgs())
        End Sub

        ''' <summary>
        ''' Guards the one-time hook; cleared when the button leaves that form.
        ''' </summary>
        Dim KeyDown_Primeiro As Boolean

        ''' <summary>
        ''' Hooks the form's KeyDown on first Paint, because FindForm is Nothing during
        ''' construction. The form must have KeyPreview True for keys from its child controls to
        ''' arrive.
        ''' </summary>
        Private Sub nBtnImprimir_PaintPrimeiro(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
            If Not KeyDown_Primeiro Then
                Dim f As Form = Me.FindForm
                If f IsNot Nothing Then
                    AddHandler f.KeyDown, AddressOf nBtnImprimir_KeyDown
                    KeyDown_Primeiro = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property ImageList As ImageList
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property ImageIndex As Integer
            Get
                ' Nothing converts to 0 for an Integer.
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property ImageKey As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Alinhamento da imagem utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property ImageAlign As ContentAlignment
            Get
                ' Always reports BottomCenter, whatever the base property holds.
                Return ContentAlignment.BottomCenter
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem de fundo do controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property BackgroundImage As Image
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Layout da imagem de fundo de controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <Browsable(False)>
        <Bindable(False)>
        <Editable(False)>
        Public Overloads ReadOnly Property BackgroundImageLayout As ImageLayout
            Get
                Return MyBase.BackgroundImageLayout
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Imagem de utilizada no controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property Image As Image
            Get
                ' This Image overload is not marked Browsable(False). It still appears in the
                ' property grid, but read-only, showing the icon set in the constructor.
                Return MyBase.Image
            End Get
        End Property

        ''' <summary>
        ''' CONTROLE
        ''' Tamanho do controle. Não é possível alterar nesse controle.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property Size As Size
            Get
                ' Read-only, so the 24 by 24 size from the constructor cannot be changed through
                ' this class.
                Return MyBase.Size
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Editable(False)>
        Public Overloads ReadOnly Property UseVisualStyleBackColor As Boolean
            Get
                Return MyBase.UseVisualStyleBackColor
            End Get
        End Property

    End Class

End Namespace
