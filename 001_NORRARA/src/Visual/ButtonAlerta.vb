' A button fixed at 42 by 42 pixels whose tooltip is driven by ToolTip1: SetTipText sets the text
' and SetTitle switches between a plain tip and an Info balloon. Its own parameterless Click
' event, raised from the base Click, is what handlers of this type receive.
Namespace Visual
<System.Security.SecuritySafeCritical()> Partial Public NotInheritable Class ButtonAlerta
    Inherits System.Windows.Forms.Button

    Public Sub New()
        MyBase.New

        Call InitializeComponent()

        ' Set through MyBase because the shadowed Size below has no setter.
        MyBase.Size = New System.Drawing.Size(42, 42)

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
    ''' Returns ToolTip1 itself, so settings changed through it are overwritten by later calls to
    ''' SetTipText or SetTitle on the properties those two touch.
    ''' </summary>
    Public ReadOnly Property Ballon As ToolTip
        Get
            Return ToolTip1
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.DataAnnotations.Editable(False)> _
    Public Shadows Property Image As Drawing.Image
        Get
            Return MyBase.Image
        End Get
        Set(ByVal Value As System.Drawing.Image)
            MyBase.Image = Value
        End Set
    End Property

    Public Shadows Sub SetTipText(ByVal Value As String)
        ' Each CR becomes LF, so a CR LF pair ends up as two line feeds; VB compares Nothing as
        ' equal to String.Empty, so Nothing counts as empty text.
        ToolTip1.SetToolTip(Me, Replace(Replace(Value, Chr(13), Chr(10)), Chr(10), Chr(10)))
        ToolTip1.ShowAlways = Value <> String.Empty
    End Sub

    Public Shadows Sub SetTitle(ByVal Value As String)
        ToolTip1.ToolTipTitle = Value
        ' A non-empty title makes a balloon with the Info icon; an empty one returns to a plain
        ' tip with no icon, whatever the text.
        ToolTip1.IsBalloon = Value <> String.Empty
        If Value <> String.Empty Then
            ToolTip1.ToolTipIcon = ToolTipIcon.Info
        Else
            ToolTip1.ToolTipIcon = ToolTipIcon.None
        End If
    End Sub

    Event Click()

    ''' <summary>
    ''' Handlers of this type's Click get no sender or EventArgs; code holding a plain Button
    ''' reference still sees the base event.
    ''' </summary>
    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.DataAnnotations.Editable(False)> _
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
