' An image button that starts disabled and is switched on and off through PermiteImprimir. While
' it is enabled and visible, it also clicks on Ctrl+W pressed on its form. As with the other
' navigation buttons, the first Paint that finds a form attaches PressImp to that form's KeyDown
' once, guarded by HandlerMontado. A key from a form the button has left detaches the handler and
' lets a later Paint reattach. Because PressImp skips keys already marked Handled, its order among
' other Ctrl+W listeners on the same form decides which one responds.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Security

Namespace Visual
<SecuritySafeCritical> _
Public NotInheritable Class ButtonVisImpressao

    ''' <summary>
    ''' True while PressImp is attached to a form's KeyDown. It blocks duplicate attachment on
    ''' repeated paints and is reset when PressImp detaches.
    ''' </summary>
    Private HandlerMontado As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        
        ' The button starts disabled, so both mouse clicks and Ctrl+W are ignored until a caller
        ' passes True to PermiteImprimir.
        Me.PermiteImprimir(False)

        ' Image and Size go through MyBase because this type shadows them with read-only,
        ' unserialized properties, so forms cannot override them.
        MyBase.Image = ResLib.RecImagem("ButtonVisualizarImpresao", 16)
        MyBase.Size = New Size(24, 24)

        MyBase.UseVisualStyleBackColor = True
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only an explicit Dispose frees the designer's components, and the Finally guarantees
            ' the base Dispose runs.
            If disposing AndAlso Me.components IsNot Nothing Then
                Me.components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' This only sets Enabled. PressImp reads Enabled, so it also turns the Ctrl+W shortcut on or
    ''' off, but PerformClick from code is unaffected.
    ''' </summary>
    Public Sub PermiteImprimir(Permite As Boolean)
        Me.Enabled = Permite
    End Sub

    Private Sub PressImp(sender As Object, e As KeyEventArgs)
        ' A button no longer on this form, for example disposed, drops its handler instead.
        If Me.FindForm IsNot sender Then
            ' The handler is only ever attached to Form.KeyDown, so the cast holds. Resetting the
            ' flag lets the next Paint attach to the current form.
            RemoveHandler DirectCast(sender, Form).KeyDown, AddressOf PressImp
            HandlerMontado = False
            Exit Sub
        End If
        ' Ctrl+W clicks only while the button is enabled and visible and no other handler took it,
        ' such as ButtonVisualizar, which also listens for Ctrl+W.
        If Not e.Handled AndAlso Me.Enabled AndAlso Me.Visible AndAlso e.KeyCode = Keys.W AndAlso e.Control Then
            ' Handlers on one event run in the order they were attached, which here is the order
            ' in which the buttons first painted. KeyCode carries no modifiers, so Ctrl+Shift+W
            ' also matches.
            e.Handled = True
            Me.PerformClick()
        End If

    End Sub

    Public Shadows Sub PerformClick()
        ' Raises Click even while PermiteImprimir(False) has disabled the button. Callers holding
        ' a base-class reference get the base PerformClick instead.
        MyBase.OnClick(New EventArgs)
    End Sub

    ' Tem que usar o propio controle para registrar a tecla 
    ' porque as vezes o Form não existe ainda
    Private Sub HandlerInstall(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' FindForm gives Nothing until the button has a form parent, so the flag stays False and a
        ' later Paint retries.
        If HandlerMontado = False Then
            Dim fm As Form
            fm = Me.FindForm
            If fm Is Nothing = False Then
                ' Keys typed into child controls reach this handler only when the form's
                ' KeyPreview is on.
                AddHandler fm.KeyDown, AddressOf PressImp
                HandlerMontado = True
            End If
        End If

    End Sub

#Region "Esconde Propiedades"
    ''' <summary>
    ''' Shadowing read-only properties that hide the base image settings from the designer and
    ''' IntelliSense. ImageList reads Nothing here without changing the base value.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never), Bindable(False), Editable(False), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
        Browsable(False)> _
        Public Overloads ReadOnly Property ImageList As ImageList
        Get
            Return Nothing
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Never), Bindable(False), Editable(False), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
        Browsable(False)> _
    Public Overloads ReadOnly Property ImageIndex As Integer
        Get
            ' Nothing becomes 0 for an Integer.
            Return Nothing
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Never), Bindable(False), Editable(False), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
        Browsable(False)> _
    Public Overloads ReadOnly Property ImageKey As String
        Get
            Return String.Empty
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Never), Bindable(False), Editable(False), _
DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
Browsable(False)> _
Public Overloads ReadOnly Property ImageAlign As ContentAlignment
        Get
            ' A constant, unrelated to the base alignment.
            Return ContentAlignment.BottomCenter
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Never), Bindable(False), Editable(False), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
        Browsable(False)> _
    Public Overloads ReadOnly Property BackgroundImage As Image
        Get
            Return Nothing
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Never), Bindable(False), Editable(False), _
                   DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
                   Browsable(False)> _
    Public Overloads ReadOnly Property BackgroundImageLayout As System.Windows.Forms.ImageLayout
        Get
            ' Returns the real base value and only hides it.
            Return MyBase.BackgroundImageLayout()
        End Get
    End Property

    ''' <summary>
    ''' Image, Size and UseVisualStyleBackColor stay visible but are read-only and never serialized,
    ''' keeping the constructor's values.
    ''' </summary>
    <Editable(False), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads ReadOnly Property Image As Image
        Get
            Return MyBase.Image
        End Get
    End Property

    <Editable(False), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads ReadOnly Property Size As Size
        Get
            Return MyBase.Size
        End Get
    End Property
#End Region

    <Editable(False), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads ReadOnly Property UseVisualStyleBackColor As Boolean
        Get
            Return MyBase.UseVisualStyleBackColor
        End Get
    End Property

End Class
End Namespace
