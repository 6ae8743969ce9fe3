' A 24 by 24 image button that also answers F6 on the form that holds it. On its first Paint
' inside a form it subscribes KeyHandler to that form's KeyDown. KeyHandler clicks the button on
' F6 when it can be selected, and unsubscribes once the form raising the key is no longer the
' button's form. The KeyRoleado flag links the two so each form is subscribed once. Image and size
' are set in the constructor, and the image-list, background and layout properties are shadowed
' read-only and hidden from the designer.
Namespace Visual
<System.Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class ButtonAnterior
    Inherits System.Windows.Forms.Button

    ''' <summary>
    ''' This raises Click through OnClick directly, skipping the checks in Button.PerformClick. The
    ''' F6 key handler therefore checks that the button can be selected before calling it.
    ''' </summary>
    Public Shadows Sub PerformClick()
        Me.OnClick(New System.EventArgs)
    End Sub

    Sub New()
        MyBase.New

        Call InitializeComponent()

        ' The image comes from ResLib.RecImagem; these are set through MyBase because the shadowed
        ' Image, Size and UseVisualStyleBackColor here are read-only.
        MyBase.Image = ResLib.RecImagem(447, 16)
        MyBase.Size = New System.Drawing.Size(24, 24)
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
    ''' <summary>
    ''' The sender is the form subscribed in GetLoad; keys pressed while a child control has focus
    ''' reach the form's KeyDown only when that form has KeyPreview on.
    ''' </summary>
    Sub KeyHandler(ByVal sender As Object, ByVal e As KeyEventArgs)

        ' A button no longer on this form, for example disposed, drops its handler instead.
        If Me.FindForm IsNot sender Then
            ' The cast holds because this handler is only attached to a Form's KeyDown; the old
            ' form keeps the subscription until it next raises KeyDown.
            RemoveHandler DirectCast(sender, Form).KeyDown, AddressOf Me.KeyHandler
            ' Clearing the flag lets the next Paint subscribe to the form the button now sits on.
            KeyRoleado = False
            Exit Sub
        End If
        ' CanSelect is false when the button or a parent is hidden or disabled, so F6 does nothing
        ' then. Every ButtonAnterior on a form has its own subscription, so one F6 clicks each of
        ' them that can be selected.
        If e.KeyCode = Keys.F6 AndAlso Me.CanSelect Then
            e.Handled = True
            PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' This flag makes the form subscription happen once. If the button later leaves that form,
    ''' KeyHandler drops the subscription and clears the flag.
    ''' </summary>
    Dim KeyRoleado As Boolean
    ''' <summary>
    ''' Paint is the hook because FindForm returns Nothing until the button sits on a form; a button
    ''' that never paints, such as one kept hidden, never gets F6. Without the flag each repaint
    ''' would add another handler, and one F6 would click several times.
    ''' </summary>
    Sub GetLoad(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        If Not KeyRoleado Then
            Dim ponta As Form = Me.FindForm
            If ponta IsNot Nothing Then
                AddHandler ponta.KeyDown, AddressOf Me.KeyHandler
                KeyRoleado = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' ImageList, ImageIndex, ImageKey and ImageAlign return fixed values instead of the base ones
    ''' and have no setter through this type, so the picture comes from MyBase.Image set in the
    ''' constructor.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.DataAnnotations.Editable(False)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    Public Shadows ReadOnly Property ImageList As System.Windows.Forms.ImageList
        Get
            Return Nothing
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.DataAnnotations.Editable(False)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    Public Shadows ReadOnly Property ImageIndex As Integer
        Get
            Return 0
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.DataAnnotations.Editable(False)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    Public Shadows ReadOnly Property ImageKey As String
        Get
            Return String.Empty
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.DataAnnotations.Editable(False)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    Public Shadows ReadOnly Property ImageAlign As System.Drawing.ContentAlignment
        Get
            Return Drawing.ContentAlignment.BottomCenter
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing whatever the base property holds and, like the members below, can't be set
    ''' through a ButtonAnterior reference.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.DataAnnotations.Editable(False)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    Public Overloads ReadOnly Property BackgroundImage As Drawing.Image
        Get
            Return Nothing
        End Get
    End Property

    <System.ComponentModel.DataAnnotations.Editable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    Public Overloads ReadOnly Property BackgroundImageLayout As ImageLayout
        Get
            Return MyBase.BackgroundImageLayout
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.DataAnnotations.Editable(False)> _
    Public Overloads ReadOnly Property Image As Drawing.Image
        Get
            Return MyBase.Image
        End Get
    End Property

    <System.ComponentModel.DataAnnotations.Editable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
     Public Overloads ReadOnly Property Size As Drawing.Size
        Get
            Return MyBase.Size
        End Get
    End Property

    <System.ComponentModel.DataAnnotations.Editable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads ReadOnly Property UseVisualStyleBackColor As Boolean
        Get
            Return MyBase.UseVisualStyleBackColor
        End Get
    End Property
End Class
End Namespace
