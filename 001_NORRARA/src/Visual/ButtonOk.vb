' A Button that acts as a form's OK button. Enter clicks it, or only Ctrl+Enter when UsarCtrlEnter
' is True. Once it has painted on a form, a click also passes OK to that form. The constructor
' sets its caption, size rules and anchoring, read-only shadows keep them fixed, and the image
' properties are hidden. On its first paint on a form it subscribes to the form's KeyDown, sets
' its own DialogResult to OK and clears the form's AcceptButton; keyHandlerAttached makes this
' happen once per subscription. The form passes keys typed in child controls to KeyDown only when
' its KeyPreview is True.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports NORRARA.Comps.ResLib
Imports System.Security

Namespace Visual
<SecuritySafeCritical>
Public Class ButtonOk : Inherits Button

    Private WithEvents buttonToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' When True, Enter clicks only while Ctrl is held. It is read and written through
    ''' UsarCtrlEnter.
    ''' </summary>
    Private ctrlEnterOnly As Boolean = False
    ''' <summary>
    ''' True while the parent form's KeyDown is subscribed. It is cleared when the handler detaches
    ''' from a form the button has left.
    ''' </summary>
    Private keyHandlerAttached As Boolean

    Public Sub New()
        InitializeComponent()
        ' GrowAndShrink auto-sizing follows the caption but never goes below this 60x24 floor.
        Me.MinimumSize = New Size(60, 24)
        MyBase.AutoSize = True
        MyBase.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        MyBase.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        MyBase.Size = New System.Drawing.Size(60, 24)
        MyBase.Text = EncodedStrings.nw(-1217732811)
        MyBase.UseVisualStyleBackColor = True
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.buttonToolTip = New System.Windows.Forms.ToolTip(Me.components)

        Me.SuspendLayout()
        Me.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.UsarCtrlEnter = False
        Me.ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' The container owns the tooltip, which is disposed along with it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Me.components IsNot Nothing Then
                Me.components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base control is released even if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' The setter also swaps the tooltip text to match the mode and dereferences buttonToolTip.
    ''' That is why InitializeComponent creates the tooltip before assigning this property.
    ''' </summary>
    Public Property UsarCtrlEnter As Boolean
        Get
            Return Me.ctrlEnterOnly
        End Get
        Set(value As Boolean)
            Me.ctrlEnterOnly = value
            If value Then Me.buttonToolTip.SetToolTip(Me, EncodedStrings.nw(-1217732788)) _
                               Else Me.buttonToolTip.SetToolTip(Me, EncodedStrings.nw(-1217733087))
        End Set
    End Property

    ''' <summary>
    ''' With ctrlEnterOnly set, any key pressed without Ctrl is ignored. e.Handled is never set
    ''' here, so Enter stays unhandled after the click.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' A button no longer on this form, for example disposed, drops its handler instead.
        If Me.FindForm IsNot sender Then
            RemoveHandler DirectCast(sender, Form).KeyDown, AddressOf Me.Form_KeyDown
            Me.keyHandlerAttached = False
            Exit Sub
        End If
        If Not e.Control AndAlso Me.ctrlEnterOnly Then Exit Sub
        ' Keys.Enter and Keys.Return share one value, so both tests match the same key.
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            Dim frm As Form = Me.FindForm()
            ' With no active control, nothing is clicked. If focus is on one of the four listed
            ' types, Enter is left alone; for example, Enter pressed in a DateEditingControl does
            ' not press this button.
            If Not frm.ActiveControl Is Nothing Then
                If Not TypeOf frm.ActiveControl Is EnterExemptControlA AndAlso
                   Not TypeOf frm.ActiveControl Is GridComboEditor AndAlso
                   Not TypeOf frm.ActiveControl Is DateEditingControl AndAlso
                   Not TypeOf frm.ActiveControl Is SoftCalendarView Then _
                                                           Me.PerformClick()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Raises Click directly only while the button is enabled. Base Button.OnClick copies
    ''' DialogResult to the form, which closes it when it is shown modally.
    ''' </summary>
    Public Overloads Sub PerformClick()
        If Me.Enabled Then Me.OnClick(New System.EventArgs)
    End Sub

    Private Sub ButtonOk_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        If Not Me.keyHandlerAttached Then
            Dim frm As Form = Me.FindForm()
            If (frm IsNot Nothing) Then
                AddHandler frm.KeyDown, New KeyEventHandler(AddressOf Me.Form_KeyDown)
                ' A click before this first paint runs leaves DialogResult at its earlier value
                ' and closes nothing.
                Me.DialogResult = DialogResult.OK
                ' With AcceptButton cleared, the form's own Enter handling presses no accept
                ' button, so Form_KeyDown decides alone whether Enter clicks.
                frm.AcceptButton = Nothing
                Me.keyHandlerAttached = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' ImageList, ImageIndex, ImageKey, ImageAlign and BackgroundImage return fixed values, while
    ''' BackgroundImageLayout and Image return the base value. All are hidden from the property
    ''' grid, IntelliSense, binding and designer code.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Bindable(False)>
    Public Overloads ReadOnly Property ImageList As System.Windows.Forms.ImageList
        Get
            Return Nothing
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Bindable(False)>
    Public Overloads ReadOnly Property ImageIndex As Integer
        Get
            ' For an Integer, Nothing converts to 0.
            Return Nothing
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Bindable(False)>
    Public Overloads ReadOnly Property ImageKey As String
        Get
            Return String.Empty
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Bindable(False)>
    Public Overloads ReadOnly Property ImageAlign As System.Drawing.ContentAlignment
        Get
            Return System.Drawing.ContentAlignment.BottomCenter
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Bindable(False)>
    Public Overloads ReadOnly Property BackgroundImage As System.Drawing.Image
        Get
            Return Nothing
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Bindable(False)>
    Public Overloads ReadOnly Property BackgroundImageLayout As System.Windows.Forms.ImageLayout
        Get
            Return MyBase.BackgroundImageLayout
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Bindable(False)>
    Public Shadows ReadOnly Property Image As System.Drawing.Image
        Get
            Return MyBase.Image
        End Get
    End Property
    ''' <summary>
    ''' The six read-only shadows below keep designer code from changing the constructor's settings.
    ''' Code holding a Button reference can still set them, because Shadows binds by declared type.
    ''' </summary>
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows ReadOnly Property Size As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
    End Property
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows ReadOnly Property UseVisualStyleBackColor As Boolean
        Get
            Return MyBase.UseVisualStyleBackColor
        End Get
    End Property
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows ReadOnly Property Text As String
        Get
            Return MyBase.Text
        End Get
    End Property
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows ReadOnly Property Anchor As System.Windows.Forms.AnchorStyles
        Get
            Return MyBase.Anchor
        End Get
    End Property
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property AutoSize As Boolean
        Get
            Return MyBase.AutoSize
        End Get
    End Property
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property AutoSizeMode As System.Windows.Forms.AutoSizeMode
        Get
            Return MyBase.AutoSizeMode
        End Get
    End Property
End Class
End Namespace
