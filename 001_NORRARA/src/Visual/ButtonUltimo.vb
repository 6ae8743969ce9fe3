' An image button fixed at 24 by 24 that also clicks when F8 is pressed on its form. Its first
' successful Paint attaches PressUltimo to the form's KeyDown, and HandlerMontado keeps that to
' one attachment. When a key comes from a form the button has since left, the handler detaches
' itself and resets the flag so a later Paint attaches to the current form. The shortcut path
' checks Enabled and Visible, while PerformClick from code raises Click in any state.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Security

Namespace Visual
<SecuritySafeCritical> _
Public NotInheritable Class ButtonUltimo

    ''' <summary>
    ''' Records whether PressUltimo is attached to a form's KeyDown. Paint only attaches when this
    ''' is False, and PressUltimo sets it back to False when it detaches.
    ''' </summary>
    Private HandlerMontado As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' These are assigned through MyBase since this type's own Image, Size and
        ' UseVisualStyleBackColor are read-only and kept out of designer serialization.
        MyBase.Image = ResLib.RecImagem("ButtonUltimo", 16)
        MyBase.Size = New Size(24, 24)
        MyBase.UseVisualStyleBackColor = True
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is disposed only for an explicit Dispose, not from the
            ' finalizer path, and the Finally always reaches the base Dispose.
            If disposing AndAlso Me.components IsNot Nothing Then
                Me.components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


    Private Sub PressUltimo(sender As Object, e As KeyEventArgs)
        ' A button no longer on this form, for example disposed, drops its handler instead.
        If Me.FindForm IsNot sender Then
            ' sender is the Form whose KeyDown carried the key, since that is the only event this
            ' handler is attached to. After the flag is reset, the next Paint attaches to the
            ' button's present form.
            RemoveHandler DirectCast(sender, Form).KeyDown, AddressOf PressUltimo
            HandlerMontado = False
            Exit Sub
        End If
        ' A button inside a hidden container reads Visible as False, so F8 does nothing there.
        ' Setting Handled lets later KeyDown handlers that check it skip the key.
        If e.KeyCode = Keys.F8 AndAlso Me.Enabled AndAlso Me.Visible Then
            e.Handled = True
            Me.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Raises Click directly and skips the base PerformClick check that the button can be selected,
    ''' so a caller can click it even when it is disabled; F8 clicks it only when enabled and visible.
    ''' </summary>
    Public Shadows Sub PerformClick()
        ' Raises Click with a fresh EventArgs and no checks. A base-class reference to the button
        ' calls the base PerformClick, not this one.
        MyBase.OnClick(New EventArgs)
    End Sub

    ' Tem que usar o propio controle para registrar a tecla 
    ' porque as vezes o Form não existe ainda
    Private Sub HandlerInstall(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' With no form parent yet, FindForm returns Nothing, so this Paint does nothing and the
        ' next one tries again.
        If HandlerMontado = False Then
            Dim fm As Form
            fm = Me.FindForm
            If fm Is Nothing = False Then
                ' Keys typed inside child controls reach this form-level event only if the form's
                ' KeyPreview is on.
                AddHandler fm.KeyDown, AddressOf PressUltimo
                HandlerMontado = True
            End If
        End If

    End Sub

#Region "Esconde Propiedades"
    ''' <summary>
    ''' These shadow the base image properties through this type and hide them from the grid,
    ''' IntelliSense and serialization. The base values are left untouched.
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
            ' For an Integer, Nothing means 0, so this always reads 0.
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
            ' Always BottomCenter, regardless of the base setting.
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
            ' The only hidden property here that returns the real base value.
            Return MyBase.BackgroundImageLayout()
        End Get
    End Property

    ''' <summary>
    ''' Left visible in the property grid, but read-only and not serialized, so designer code cannot
    ''' override the image, 24 by 24 size or visual-style setting from the constructor.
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
