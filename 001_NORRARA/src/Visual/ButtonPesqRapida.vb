Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports NORRARA.Comps.ResLib
Imports System.Security

Namespace Visual
<SecuritySafeCritical>
Public NotInheritable Class ButtonPesqRapida : Inherits Button

    Private WithEvents buttonToolTip As System.Windows.Forms.ToolTip

    Public Sub New()
        Me.InitializeComponent()
        ' This goes through MyBase because this class's Image property is read-only.
        MyBase.Image = ResLib.RecImagem(EncodedStrings.nw(-1217733072), 0)
        ' AutoSize is left at the Button default of False, so this size stays as given.
        MyBase.Size = New System.Drawing.Size(22, 22)
        MyBase.UseVisualStyleBackColor = True
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.buttonToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.TabStop = False
        Me.buttonToolTip.SetToolTip(Me, EncodedStrings.nw(-1217733049))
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
    ''' ImageList, ImageIndex, ImageKey, ImageAlign and BackgroundImage return fixed values, not the
    ''' base settings. BackgroundImageLayout returns the base value. All are hidden from the
    ''' property grid, IntelliSense, binding and designer code.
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
    ''' <summary>
    ''' Unlike the properties above, these three have no Browsable(False), so they still appear in
    ''' the property grid. They show there read-only and are not written to designer code.
    ''' </summary>
    <Editable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property Image As System.Drawing.Image
        Get
            Return MyBase.Image
        End Get
    End Property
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
End Class
End Namespace
