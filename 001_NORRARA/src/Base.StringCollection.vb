<System.Security.SecuritySafeCritical>
Public NotInheritable Class StringCollection
    ''' <summary>
    ''' Contains the lines in this stringcollection.
    ''' </summary>
    Private Lines As List(Of String)

    ''' <summary>
    ''' Initializes a new instance of the <see cref="StringCollection" /> class.
    ''' </summary>
    Public Sub New()
        ' Clear creates the list, so Lines is never Nothing once the constructor has run.
        Me.Clear()
    End Sub

    ''' <summary>
    ''' Add a line to this stringbuilder without crlf
    ''' </summary>
    ''' <param name="Text">The text.</param>
    Public Sub Append(ByVal Text As String)
        Me.Add(Text)
    End Sub

    ''' <summary>
    ''' Add a line to this stringbuilder, the line should not contain CrLf
    ''' This is done by the object automatically 
    ''' </summary>
    Public Sub Add(ByVal Text As String)
        Me.Lines.Add(Text)
    End Sub


    Public Sub AddLine(ByVal Text As String)
        ' Unlike Add and Append, this stores the text with a fixed suffix appended.
        Me.Add(Text & aw.ld(538225887))
    End Sub

    ''' <summary>
    ''' Empties the current stringbuilder.
    ''' </summary>
    Public Sub Clear()
        If (Me.Lines IsNot Nothing) Then
            Me.Lines = Nothing
        End If
        Me.Lines = New List(Of String)
    End Sub

    ''' <summary>
    ''' Gets or sets the Text in this StringCollection, for set it clears everything and adds what was passed
    ''' </summary>
    ''' <value>The Text.</value>
    Public Property Text() As String
        Get
            ' Only reading has an effect; values assigned to Text are discarded and the lines stay
            ' unchanged.
            Return Me.GetText
        End Get
        Set(ByVal value As String)
            ' no set, for now...
        End Set
    End Property

    ''' <summary>
    ''' Gets the text without crlf
    ''' </summary>
    Public Function GetText() As String
        ' Lines are joined with no separator, and an empty collection yields String.Empty.
        Dim Concatenated As String = String.Empty
        For Each En As String In Me.Lines
            Concatenated &= En
        Next
        Return Concatenated
    End Function

    ''' <summary>
    ''' Checks if some line contains this text, если полностью совпадает то при PartialText = False
    ''' </summary>
    ''' <param name="Text">The text.</param>
    ''' <returns>
    '''   <c>true</c> if the specified Text exists; otherwise, <c>false</c>.
    ''' </returns>
    Public Function Exists(ByVal Text As String, Optional ByVal PartialText As Boolean = True) As Boolean
        ' A Nothing Text throws here. In partial mode only the search text is trimmed, so an empty
        ' or blank Text matches as soon as any line exists. In exact mode each line is trimmed and
        ' compared ignoring case under the current culture.
        Text = Text.Trim.ToLower
        For Each En As String In Lines
            If (PartialText) Then
                If (En.ToLower.Contains(Text)) Then
                    Return True
                End If
            Else
                If (En.Trim.Equals(Text, StringComparison.CurrentCultureIgnoreCase)) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Retorna os textos
    ''' </summary>
    ''' <returns>Uma string.</returns>
    Public Overrides Function ToString() As String
        Return GetText()
    End Function
End Class
