' Owner-drawn drop-down list that can show an image beside each item's text. The constructor fixes
' the list style and variable-height owner drawing. MeasureItem sizes each row, and DrawItem
' paints the image and text. Items may be ComboBoxItem objects carrying image, tag and key, or any
' other object, which is drawn through ToString.
Imports System
Imports System.Drawing
Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Windows.Forms

Namespace Visual

<System.Security.SecuritySafeCritical()> _
Public Class ComboBox
    Inherits System.Windows.Forms.ComboBox

    ''' <summary>
    ''' OwnerDrawVariable makes MeasureItem fire for each item, and DropDownList keeps the box from
    ''' accepting typed text.
    ''' </summary>
    Public Sub New()
        'Set the DropDownStyle and DrawMode to valid values.
        MyBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        MyBase.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
    End Sub

    Private Sub ComboBox_DrawItem(ByVal sender As Object, ByVal ev As DrawItemEventArgs) Handles Me.DrawItem
        'Ensure that Backcolor is correct; this is especially important
        'when using themes.
        ev.DrawBackground()
        ' Draw the text and images.

        'dibuja el texto del item
        If (ev.Index >= 0) Then
            ' Default 16 px slot. It is also the text indent for items without an image and for
            ' other item types, so all text lines up.
            Dim imageY As Integer = 16

            If TypeOf Me.Items(ev.Index) Is ComboBoxItem Then
                Dim line As ComboBoxItem = CType(Me.Items(ev.Index), ComboBoxItem)    'devueleve el valor 
                If (Not (line.Image Is Nothing)) Then
                    ' The image is drawn square at the smaller of its height and ItemHeight, then
                    ' centred; for example ItemHeight 20 with a 16 px image gives space = 2.
                    imageY = Math.Min(Me.ItemHeight, line.Image.Height)
                End If

                Dim space As Integer = CType(((Me.ItemHeight - imageY) / 2), Integer)

                If (Not (line.Image Is Nothing)) Then
                    ev.Graphics.DrawImage(line.Image, ev.Bounds.X + space, ev.Bounds.Y + space, imageY, imageY)
                End If

                Using textBrush As New SolidBrush(ev.ForeColor)
                    ' Text starts 3 px right of the image slot and is centred vertically from
                    ' ItemHeight and the font height.
                    ev.Graphics.DrawString(line.Text, ev.Font, textBrush, New RectangleF(ev.Bounds.X + imageY + 3, ev.Bounds.Y + ((Me.ItemHeight - ev.Font.Height) / 2), DropDownWidth - imageY - 3, Me.ItemHeight))
                End Using
            Else
                Dim ItemText As Object = Me.Items(ev.Index)
                Using textBrush As New SolidBrush(ev.ForeColor)
                    ev.Graphics.DrawString(ItemText.ToString(), ev.Font, textBrush, New RectangleF(ev.Bounds.X + imageY + 3, ev.Bounds.Y + ((Me.ItemHeight - ev.Font.Height) / 2), DropDownWidth - imageY - 3, Me.ItemHeight))
                End Using
            End If
        End If

        ' If the ComboBox has focus, draw the focus rectangle.
        ev.DrawFocusRectangle()
    End Sub
    Private Sub ComboBox_MeasureItem(ByVal sender As Object, ByVal eventArgs As MeasureItemEventArgs) Handles Me.MeasureItem
        ' Ensure that the height of each item is at least that of the font.
        If (eventArgs.Index >= 0) Then
            ' The row is ItemHeight, raised to the image height when that is larger; for example
            ' ItemHeight 18 with a 32 px image gives a 32 px row.
            Dim height As Integer = Me.ItemHeight
            If (TypeOf Me.Items(eventArgs.Index) Is ComboBoxItem) Then
                Dim line As ComboBoxItem = CType(Me.Items(eventArgs.Index), ComboBoxItem)    'devueleve el valor 
                If (Not (line.Image Is Nothing)) Then height = Math.Max(line.Image.Height, height)
            End If

            eventArgs.ItemHeight = height
            eventArgs.ItemWidth = Me.ClientSize.Width
        End If
    End Sub

    ''' <summary>
    ''' Shadows with no setter, so the values fixed in the constructor cannot be changed through
    ''' this type or written out by the designer.
    ''' </summary>
    <Editable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property DropDownStyle() As System.Windows.Forms.ComboBoxStyle
        Get
            Return MyBase.DropDownStyle
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Editable(False)> _
    Public Shadows ReadOnly Property DrawMode() As System.Windows.Forms.DrawMode
        Get
            Return MyBase.DrawMode
        End Get
    End Property


End Class


''' <summary>
''' Entry holder for the combo. ToString returns Text, so wherever the base ComboBox turns an item
''' into text, it shows Text.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class ComboBoxItem

    Private xText As String
    Private xImage As Image
    Private xTag As String
    Private xKey As String


    ''' <summary>
    ''' Image may be Nothing; the drawing code then paints the text alone, indented by the default
    ''' slot.
    ''' </summary>
    Public Sub New(ByVal Text As String, ByVal Image As Image, Optional ByVal Tag As String = "", Optional ByVal Key As String = "")
        Me.Text = Text
        Me.Image = Image
        Me.Tag = Tag
        Me.Key = Key

    End Sub


    Public Property Text() As String
        Get
            Return xText
        End Get
        Set(ByVal Value As String)
            xText = Value
        End Set
    End Property

    Public Property Image() As Image
        Get
            Return xImage
        End Get
        Set(ByVal Value As Image)
            xImage = Value
        End Set
    End Property

    Public Property Tag() As String
        Get
            Return xTag
        End Get
        Set(ByVal Value As String)
            xTag = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return xKey
        End Get
        Set(ByVal Value As String)
            xKey = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Me.xText
    End Function


End Class

End Namespace
