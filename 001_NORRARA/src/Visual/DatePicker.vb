' A DateTimePicker that takes and returns its value as text, and moves the chosen date to the
' first of its month, at midnight, when the custom format is "MM,yyyy" or "dd,MM,yyyy". SetTime
' parses into Value, and the ValueChanged handler then normalizes it.
Namespace Visual
<System.Security.SecuritySafeCritical>
Public NotInheritable Class DatePicker
    Inherits System.Windows.Forms.DateTimePicker

    Public Sub New()
        MyBase.New
    End Sub

    Public Sub SetTime(ByVal TimeString As String)
        If LCase(Trim(Me.CustomFormat)) = "mm,yyyy" Then
            ' Only the first five characters (e.g. "14:30") are kept, joined to MinDate's date.
            MyBase.Value = Date.Parse(CStr(Me.MinDate.Date) & " " & TimeString.Substring(0, 5))
        Else
            MyBase.Value = Date.Parse(TimeString)
        End If
    End Sub

    Public Function GetTime() As String
        Return Me.Value.ToString("dd/MM/yyyy HH:mm:ss")
    End Function

    Private Sub DatePicker_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ValueChanged
        Dim picker As Windows.Forms.DateTimePicker = CType(sender, Windows.Forms.DateTimePicker)
        Select Case Validacoes.NaoNulo(picker.CustomFormat, String.Empty, False).ToUpper
            Case "MM,YYYY"
                With picker.Value
                    Dim Primeiro As Date = New Date(.Year, .Month, 1)
                    ' Setting Value raises ValueChanged again; this equality check ends that
                    ' second pass, so the 15th at 14:30 becomes the 1st at 00:00 once.
                    If picker.Value = Primeiro Then Exit Select
                    picker.Value = Primeiro
                End With

            Case "DD,MM,YYYY"
                With picker.Value
                    Dim questao As New Date(.Year, .Month, 1)
                    If picker.Value = questao Then Exit Select
                    picker.Value = questao
                End With
        End Select
    End Sub

End Class
End Namespace
