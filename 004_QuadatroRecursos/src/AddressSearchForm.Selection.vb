' Search dialog whose confirm step copies a result-grid choice into eleven field controls and
' closes the form with OK. The confirm handler calls LoadFieldsFromGrid, and only when that
' returns True may it save the form's fields before closing. Saving happens only when a setting
' read through the session logger evaluates to 1. After the dialog closes, callers read the
' outcome through WasConfirmed. GetFieldBySlot maps a FieldSlot value to one of the eleven field
' controls.
Partial Public NotInheritable Class AddressSearchForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents InfoButton As System.Windows.Forms.Button
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton As NORRARA.Visual.ButtonCancelar
    Friend WithEvents ConfirmButton As NORRARA.Visual.ButtonConfirma
    Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents FieldEleven As NORRARA.Visual.CampoVariavel
    Friend WithEvents FieldTen As NORRARA.Visual.CampoVariavel
    Friend WithEvents FieldNine As NORRARA.Visual.CampoVariavel
    Friend WithEvents FieldEight As NORRARA.Visual.CampoVariavel
    Friend WithEvents FieldSeven As NORRARA.Visual.CampoVariavel
    Friend WithEvents FieldSix As NORRARA.Visual.CampoVariavel
    Friend WithEvents FieldFive As NORRARA.Visual.CampoVariavel
    Friend WithEvents FieldFour As NORRARA.Visual.CampoVariavel
    Friend WithEvents FieldThree As NORRARA.Visual.CampoVariavel
    Friend WithEvents FieldTwo As NORRARA.Visual.CampoVariavel
    Friend WithEvents FieldOne As NORRARA.Visual.CampoVariavel
    Friend WithEvents ActionPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents FooterLabel As System.Windows.Forms.Label

#Region "Variaveis"

#End Region
#Region "Metodos"
    ''' <summary>
    ''' True for OK or Yes; any other result, such as Cancel, gives False.
    ''' </summary>
    Public Function WasConfirmed() As Boolean
        Return DialogResult = DialogResult.OK Or DialogResult = DialogResult.Yes
    End Function

    ''' <summary>
    ''' Returns Nothing for any value outside Field1 to Field11, such as an out-of-range number cast
    ''' to FieldSlot, so callers must check the result before use.
    ''' </summary>
    Private Function GetFieldBySlot(ByVal slot As FieldSlot) As NORRARA.Visual.CampoVariavel
        Dim field As NORRARA.Visual.CampoVariavel
        Select Case slot
            Case FieldSlot.Field1
                field = FieldOne
            Case FieldSlot.Field2
                field = FieldTwo
            Case FieldSlot.Field3
                field = FieldThree
            Case FieldSlot.Field4
                field = FieldFour
            Case FieldSlot.Field5
                field = FieldFive
            Case FieldSlot.Field6
                field = FieldSix
            Case FieldSlot.Field7
                field = FieldSeven
            Case FieldSlot.Field8
                field = FieldEight
            Case FieldSlot.Field9
                field = FieldNine
            Case FieldSlot.Field10
                field = FieldTen
            Case FieldSlot.Field11
                field = FieldEleven
            Case Else
                field = Nothing
        End Select
        Return field
    End Function
#End Region

#Region "Eventos"
    ''' <summary>
    ''' Converts SelectedIndex to text with CStr and passes it with the form's caption to the logger
    ''' call.
    ''' </summary>
    Private Sub ShowSelectionCount(sender As Object, e As EventArgs) Handles InfoButton.Click
        AppSession.Session.Logger.Setting(Text, StringResources.GetCachedString(1276903150), CStr(SelectedIndex), True, False)
    End Sub

    ''' <summary>
    ''' Calls Limpar(False) on all eleven fields, then shows the information message.
    ''' </summary>
    Private Sub ClearAllFields(ByVal sender As Object, ByVal e As EventArgs) Handles ClearButton.Click
        FieldOne.Limpar(False)
        FieldTwo.Limpar(False)
        FieldThree.Limpar(False)
        FieldFour.Limpar(False)
        FieldFive.Limpar(False)
        FieldSix.Limpar(False)
        FieldSeven.Limpar(False)
        FieldEight.Limpar(False)
        FieldNine.Limpar(False)
        FieldTen.Limpar(False)
        FieldEleven.Limpar(False)
        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276903165), MsgBoxStyle.Information, String.Empty)
    End Sub

    Private Sub ConfirmSelection(ByVal sender As Object, ByVal e As EventArgs) Handles ConfirmButton.Click
        If LoadFieldsFromGrid() Then
            ' Val gives 0 for empty or non-numeric text. A setting of "1" saves the fields; "" or
            ' "abc" skips the save.
            If Val(AppSession.Session.Logger.Setting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1276902961), False)) = 1 Then FormStateHelpers.SaveFormFields(Me, ActiveCode)
            ' DialogResult is set before Close so WasConfirmed returns True once the dialog has
            ' closed.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Both arguments are ignored, so this can be attached to any handler of EventHandler shape
    ''' just to rerun ApplyFilter.
    ''' </summary>
    Public Sub ResetFields(ByVal sender As Object, ByVal e As EventArgs)
        ApplyFilter()
    End Sub

#End Region

End Class
