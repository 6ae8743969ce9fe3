' A Button with a fixed look that the user can also press with Ctrl+P from its parent form. The
' constructor sets its caption, tooltip, size rules and anchoring, and read-only shadowed
' properties keep them fixed. The image properties are hidden. On its first paint on a form it
' subscribes to that form's KeyDown; keyHandlerAttached stops repeat subscriptions and is cleared
' when the handler finds the button no longer on the sending form. The key press goes through this
' class's PerformClick, which raises Click only when CanSelect allows it. The form passes keys
' typed in child controls to KeyDown only when its KeyPreview is True.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports NORRARA.Comps.ResLib
Imports System.Security

Namespace Visual
<SecuritySafeCritical>
Public NotInheritable Class ButtonPesquisar : Inherits Button

    Private WithEvents buttonToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' True while the parent form's KeyDown is subscribed. It stops each repaint from adding
    ''' another handler.
    ''' </summary>
    Private keyHandlerAttached As Boolean

    Public Sub New()
        Me.InitializeComponent()
        ' GrowAndShrink auto-sizing follows the caption but never goes below 60x24. So the 63x24
        ' set below is a starting value, not a fixed size.
        Me.MinimumSize = New Size(60, 24)
        MyBase.AutoSize = True
        MyBase.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        ' The button keeps a fixed distance from its container's top and right edges when the
        ' container resizes.
        MyBase.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        MyBase.Size = New System.Drawing.Size(63, 24)
        ' This goes through MyBase because this class's Text property is read-only.
        MyBase.Text = EncodedStrings.nw(-1217733024)
        MyBase.UseVisualStyleBackColor = True
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.buttonToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        Me.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.buttonToolTip.SetToolTip(Me, EncodedStrings.nw(-1217733008))
        Me.ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' The container owns the tooltip, so disposing it also disposes the tooltip.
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
    ''' Ctrl+P is marked handled before PerformClick runs. The key therefore goes no further even
    ''' when CanSelect then blocks the click.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' A button no longer on this form, for example disposed, drops its handler instead.
        If Me.FindForm IsNot sender Then
            RemoveHandler DirectCast(sender, Form).KeyDown, AddressOf Me.Form_KeyDown
            Me.keyHandlerAttached = False
            Exit Sub
        End If
        If e.KeyCode = Keys.P And e.Control Then
            e.Handled = True
            Me.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Raises Click directly, only while the button is enabled and visible.
    ''' </summary>
    Public Overloads Sub PerformClick()
        ' CanSelect also requires every parent control to be enabled and visible. A button inside
        ' a hidden or disabled panel is therefore not clicked.
        If Me.CanSelect Then
            Me.OnClick(New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' FindForm returns Nothing until the button is placed on a form, so the subscription waits for
    ''' a paint on a form. Later paints do nothing while the flag is set.
    ''' </summary>
    Private Sub ButtonPesquisar_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        If Not Me.keyHandlerAttached Then
            Dim frm As Form = Me.FindForm()
            If (frm IsNot Nothing) Then
                AddHandler frm.KeyDown, New KeyEventHandler(AddressOf Me.Form_KeyDown)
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
    ''' Size, UseVisualStyleBackColor, Text, Anchor, AutoSize and AutoSizeMode below are read-only
    ''' and not serialized, so designer code cannot change the constructor's values. A Button or
    ''' Control reference can still set them, because Shadows binds by declared type.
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
