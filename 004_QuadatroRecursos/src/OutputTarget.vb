''' <summary>
''' Text dialog of FormStateHelpers.ShowTextEditorDialog: shows a text to read or edit and hands the
''' edited text back when confirmed.
''' </summary>
Public NotInheritable Class OutputTarget

    ''' <summary>How the dialog shows its text.</summary>
    Public Enum InputOptions
        None = 0
        ReadOnlyText = 1
    End Enum

    Private _confirmed As Boolean
    Private _isInitialized As Boolean

    Public Sub Initialize(Optional ByVal reset As Boolean = False)
        If reset OrElse Not _isInitialized Then
            _confirmed = False
            TextInputBox.Text = String.Empty
            TextInputBox.ReadOnly = False
            _isInitialized = True
        End If
    End Sub

    ''' <summary>Sets how the text is shown.</summary>
    Public Sub SetInputOptions(ByVal options As InputOptions)
        TextInputBox.ReadOnly = (options = InputOptions.ReadOnlyText)
    End Sub

    ''' <summary>Sets the text shown.</summary>
    Public Sub SetText(ByVal text As String)
        TextInputBox.Text = text
    End Sub

    ''' <summary>True when the dialog was closed with the confirm button.</summary>
    Public Function IsConfirmed() As Boolean
        Return _confirmed
    End Function

    ''' <summary>The text as the dialog holds it.</summary>
    Public Function GetText() As String
        Return TextInputBox.Text
    End Function

    Private Sub ConfirmButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ConfirmButton.Click
        _confirmed = True
        Me.Close()
    End Sub

    Private Sub CloseDialogButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseDialogButton.Click
        _confirmed = False
        Me.Close()
    End Sub

End Class
