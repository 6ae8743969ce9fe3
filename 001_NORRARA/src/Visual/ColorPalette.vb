Imports System
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Windows.Forms

Namespace Visual

''' <summary>
''' A cursor over every KnownColor value in enum order, system colours included.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class ColorPalette

    'Usamos el enumerador integrado de los colores clave de windows 
    Private MyColors() As KnownColor
    Private CurrentPosition As Integer
    Public Interval As Integer = 5
    'Constructor de la clase 
    Public Sub New(Optional ByVal StartColor As KnownColor = KnownColor.Blue)
        Dim Ciclo As Integer = 0
        Me.CurrentPosition = 0
        Me.IncializeMyColor()
        ' If StartColor is not found, the position stays at 0.
        For Each Color As KnownColor In MyColors
            If (Color.Equals(StartColor)) Then
                Me.CurrentPosition = Ciclo
                Exit For
            End If
            Ciclo += 1
        Next
    End Sub

    Public ReadOnly Property ColorCount() As Integer    'obtenemos la capacidad de la paleta
        Get
            Return MyColors.Count
        End Get
    End Property
    Public Sub MoveFirst()
        Me.CurrentPosition = 0      'asignamos al enumerador el primer valor de la siguiente posición
    End Sub
    Public Function IsLast() As Boolean
        Return If(Me.CurrentPosition >= MyColors.Count - 1, True, False) 'saber si llego al último elemento de la paleta
    End Function
    'Retornamos el elemento actual del enumerador 
    Public Function Color() As KnownColor
        Return MyColors(Me.CurrentPosition)
    End Function
    'Retornamos el color según el  indice 
    Public Function ColorIndex(ByVal Index As Integer) As KnownColor
        Return MyColors(Index)
    End Function
    Public Function NextColor(Optional ByVal bIntercalado As Boolean = False) As KnownColor
        If bIntercalado Then  'avanzamos intercaladamente
            Me.CurrentPosition += Me.Interval
        Else                              'avanzamos de uno en uno
            Me.CurrentPosition += 1
        End If
        ' A step landing on or past the last index resets to 0 instead of carrying the remainder.
        If Me.IsLast() Then Me.CurrentPosition = 0
        Return MyColors(Me.CurrentPosition)
    End Function
    Private Sub IncializeMyColor()
        'Colocamos los colores clave en la paleta
        MyColors = CType([Enum].GetValues(GetType(KnownColor)), KnownColor())
    End Sub
    ''' <summary>
    ''' Returns opaque black or opaque white, whichever stands out against the given colour. Alpha
    ''' is ignored.
    ''' </summary>
    Public Shared Function ContrastColor(ByVal color__1 As System.Drawing.Color) As System.Drawing.Color
        Dim ColorIndex As Integer = ContrastColorIndex(color__1)
        Dim colorTemp As System.Drawing.Color = System.Drawing.Color.FromArgb(ColorIndex, ColorIndex, ColorIndex)
        Return colorTemp
    End Function

    Public Shared Function ContrastColorRange(ByVal color__1 As System.Drawing.Color) As Double
        ' 1 minus the weighted brightness, scaled to 0..1: white gives 0 and black gives 1. Pure
        ' red gives 1 - 0.299 = 0.701, and yellow gives 0.114.
        Dim ColorRangeTemp As Double = 1 - ((0.299 * color__1.R) + (0.587 * color__1.G) + (0.114 * color__1.B)) / 255
        Return ColorRangeTemp
    End Function

    Public Shared Function ContrastColorIndex(ByVal color__1 As System.Drawing.Color) As Integer
        Dim ColorRangeTemp As Double = ContrastColorRange(color__1)
        Dim ColorIndexTemp As Integer = 0
        ' Below 0.5 means a light colour, which gets black. 0.5 and above gets white, so red gives
        ' white and yellow gives black.
        If ColorRangeTemp < 0.5 Then
            ColorIndexTemp = 0   'cambiamos el contraste por color negro
        Else
            ColorIndexTemp = 255  'cambiamos el contraste por el color blanco
        End If
        Return ColorIndexTemp
    End Function
End Class
End Namespace
