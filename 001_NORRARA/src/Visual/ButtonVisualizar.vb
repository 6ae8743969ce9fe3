' A text button captioned Visualizar that sizes itself to its text, anchors top and right, and
' also clicks on Ctrl+W pressed on its form. On its first Paint with a form parent, it attaches
' PressImp to that form's KeyDown and remembers the form in FormMontado. HandlerRemove detaches
' from that remembered form when the button is disposed or its parent changes, and PressImp calls
' it when a key arrives from another form; the next Paint then reattaches. Clicks go through the
' base PerformClick, so they happen only while the button can be selected. Caption, anchoring,
' sizing and image properties are read-only or hidden through this type.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Security

Namespace Visual
<SecuritySafeCritical> _
Public NotInheritable Class ButtonVisualizar

    ''' <summary>
    ''' HandlerMontado blocks a second attachment on later paints. FormMontado holds the form
    ''' actually attached to, so HandlerRemove can detach from it even after FindForm has changed or
    ''' returns Nothing.
    ''' </summary>
    Private HandlerMontado As Boolean
    Private FormMontado As Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' MinimumSize bounds GrowAndShrink from below: the size follows the caption but never
        ' drops under 60 by 24, and 61 by 24 is only the starting size before autosizing applies.
        Me.MinimumSize = New Size(60, 24)
        MyBase.AutoSize = True
        MyBase.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ' With top and right anchoring, the button keeps its distance from the parent's right edge
        ' when the parent is resized.
        MyBase.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)
        MyBase.Size = New Size(61, 24)
        ' Text, Anchor, AutoSize and AutoSizeMode are set through MyBase because this type shadows
        ' them with read-only, unserialized properties.
        MyBase.Text = "Visualizar"
        MyBase.UseVisualStyleBackColor = True
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is freed only on an explicit Dispose, and the Finally
            ' guarantees the base Dispose.
            If disposing AndAlso Me.components IsNot Nothing Then
                Me.components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub PressImp(sender As Object, e As KeyEventArgs)
        ' KeyCode carries no modifiers and only Control is tested, so Ctrl+Shift+W also clicks.
        ' A key already handled, for example by a ButtonVisImpressao on the same form, also bound
        ' to Ctrl+W, is left alone, and a disabled or hidden button leaves the key to it.
        If Me.FindForm IsNot sender Then
            ' The sender is normally FormMontado, so this detaches from the form that raised the
            ' key, clears the flag and lets the next Paint attach to the current form.
            HandlerRemove(Me, EventArgs.Empty)
            Return
        End If
        ' And binds more tightly than AndAlso, so the key and Control tests form one operand after
        ' the Handled and CanSelect checks.
        If Not e.Handled AndAlso Me.CanSelect AndAlso e.KeyCode = Keys.W And e.Control = True Then
            e.Handled = True
            Me.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Raises Click through the base method, which checks that the button can be selected, so
    ''' Ctrl+W does nothing while it is disabled or hidden.
    ''' </summary>
    Public Shadows Sub PerformClick()
        ' Shadows applies only to callers typed as this class, although both paths end in the base
        ' method here.
        MyBase.PerformClick()
    End Sub

    ''' <summary>
    ''' ParentChanged fires only when the direct parent changes. If an enclosing container moves to
    ''' another form, the form check in PressImp catches it instead.
    ''' </summary>
    Private Sub HandlerRemove(sender As Object, e As EventArgs) Handles Me.Disposed, Me.ParentChanged
        If FormMontado Is Nothing = False Then
            RemoveHandler FormMontado.KeyDown, AddressOf PressImp
            FormMontado = Nothing
        End If
        ' The flag is cleared even when nothing was attached, so a button whose parent changed
        ' before its first Paint still attaches on that Paint.
        HandlerMontado = False
    End Sub

    ' Tem que usar o propio controle para registrar a tecla 
    ' porque as vezes o Form não existe ainda
    Private Sub HandlerInstall(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If HandlerMontado = False Then
            Dim fm As Form
            fm = Me.FindForm
            If fm Is Nothing = False Then
                ' Keys typed into child controls reach this form handler only when the form's
                ' KeyPreview is on.
                AddHandler fm.KeyDown, AddressOf PressImp
                FormMontado = fm
                HandlerMontado = True
            End If
        End If

    End Sub

#Region "Esconde Propiedades"
    ''' <summary>
    ''' These shadow the base image properties through this type and hide them from the property
    ''' grid, IntelliSense and serialization. ImageList reads Nothing without altering the base.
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
            ' A constant, whatever the base alignment.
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
            ' Passes the base value through and only hides it.
            Return MyBase.BackgroundImageLayout()
        End Get
    End Property

    ''' <summary>
    ''' Unlike the image buttons, this one hides Image from the property grid as well.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never), Bindable(False), Editable(False), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
        Browsable(False)> _
    Public Overloads ReadOnly Property Image As Image
        Get
            Return MyBase.Image
        End Get
    End Property

    ''' <summary>
    ''' Size stays visible but read-only and unserialized. With AutoSize on, the text and
    ''' MinimumSize decide it.
    ''' </summary>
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

    ''' <summary>
    ''' Text, Anchor, AutoSize and AutoSizeMode are read-only and never serialized, so designer code
    ''' cannot replace the caption, anchoring or sizing set in the constructor.
    ''' </summary>
    <Editable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
Public Overloads ReadOnly Property Text As String
        Get
            Return MyBase.Text
        End Get
    End Property

    <Editable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
Public Overloads ReadOnly Property Anchor As System.Windows.Forms.AnchorStyles
        Get
            Return MyBase.Anchor()
        End Get
    End Property

    <Editable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
Public Overloads ReadOnly Property AutoSize As Boolean
        Get
            Return MyBase.AutoSize
        End Get
    End Property

    <Editable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
Public Overloads ReadOnly Property AutoSizeMode As AutoSizeMode
        Get
            Return MyBase.AutoSizeMode
        End Get
    End Property

End Class
End Namespace
