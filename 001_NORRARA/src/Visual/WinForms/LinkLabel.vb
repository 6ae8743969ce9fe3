' A link label that never takes focus by tabbing: TabStop starts False and is forced back to False
' whenever it changes.
Namespace Visual.WinForms

    <System.Security.SecuritySafeCritical()> _
    Public Class LinkLabel
        Inherits System.Windows.Forms.LinkLabel

        Public Sub New()
            TabStop = False
        End Sub

        Protected Overrides Sub OnTabStopChanged(e As EventArgs)

            MyBase.OnTabStopChanged(e)
            If Me.TabStop = True Then
                Me.TabStop = False
            End If
            If Me.TabStop = True Then
                Me.TabStop = False
            End If
        End Sub

        ''' <summary>
        ''' Raises LinkClicked with Nothing as the event argument.
        ''' </summary>
        Public Shadows Sub PerformClick()
            MyBase.OnLinkClicked(Nothing)
        End Sub

    End Class

End Namespace
