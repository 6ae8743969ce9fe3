' Recalculates totals whenever a grid button or menu is clicked and when the form closes, and
' exposes a flag that stops or restarts the timers of three text boxes.
Partial NotInheritable Class ItemSelectionForm

    Inherits System.Windows.Forms.Form

    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid

    Public Property TimersSuspended As Boolean
        Get
            Return IsInitialized
        End Get
        Set(value As Boolean)
            IsInitialized = value
            ' True stops all three timers; False restarts each at 500.
            If IsInitialized Then
                VisualTextBox04.DesativaTimer()
                VisualTextBox01.DesativaTimer()
                VisualTextBox05.DesativaTimer()
                Return
            End If
            VisualTextBox04.AtivaTimer(500)
            VisualTextBox01.AtivaTimer(500)
            VisualTextBox05.AtivaTimer(500)
        End Set
    End Property

    ''' <summary>
    ''' Handles both close events, so totals are recalculated when closing begins and again once the
    ''' form has closed.
    ''' </summary>
    Private Sub RecalculateOnClose(sender As Object, e As EventArgs) Handles Me.FormClosing, Me.FormClosed
        RecalculateTotals()
    End Sub

    Private Sub ItemsGrid_ButtonClick() Handles ItemsGrid.ButtonClick
        RecalculateTotals()
    End Sub

    Private Sub ItemsGrid_MenuClick() Handles ItemsGrid.MenuClick
        RecalculateTotals()
    End Sub

End Class
