' Event handlers for a record editor form, kept in one part of a partial class. Closing the form
' refreshes the attachment state. The numeric value of ComboBoxSlot19 decides whether four related
' controls are shown. KindCombo and TypeCombo are capped at 20 characters. Each of the three
' tri-state flag checkboxes gets a red colour and its own caption while indeterminate. Only the
' closing handler is wired here through Handles.
Partial Public NotInheritable Class RecordEditorForm5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles both FormClosing and FormClosed, so UpdateAttachmentState runs twice on each close.
    ''' </summary>
    Private Sub RefreshSecondaryStatus(sender As Object, e As EventArgs) Handles Me.FormClosing, Me.FormClosed
        UpdateAttachmentState()
    End Sub

    Private Sub ToggleDependentControls(sender As Object, e As EventArgs)
        ' Val reads the leading number of the text, so "2 - x" gives 2, while non-numeric text
        ' gives 0 and hides the controls.
        Dim value As Double = Val(ComboBoxSlot19.Text)
        If value = 1 OrElse value = 2 OrElse value = 6 Then
            LinkLabelSlot29.Visible = True
            TextBoxSlot20.Visible = True
            ButtonPesqRapidaSlot17.Visible = True
            TextBoxSlot16.Visible = True
            Return
        End If
        LinkLabelSlot29.Visible = False
        TextBoxSlot20.Visible = False
        ButtonPesqRapidaSlot17.Visible = False
        TextBoxSlot16.Visible = False
        ' Only TextBoxSlot20 is cleared when hidden; the other controls keep their contents.
        TextBoxSlot20.Text = String.Empty
    End Sub

    Private Sub TrimFirstTextToLimit(sender As Object, e As EventArgs)
        ' Text longer than 20 characters is cut to its first 20; a 25-character entry keeps
        ' characters 1 to 20.
        If Len(KindCombo.Text) > 20 Then
            KindCombo.Text = Strings.Left(KindCombo.Text, 20)
        End If
    End Sub

    Private Sub TrimSecondTextToLimit(sender As Object, e As EventArgs)
        If Len(TypeCombo.Text) > 20 Then
            TypeCombo.Text = Strings.Left(TypeCombo.Text, 20)
        End If
    End Sub

    Private Sub UpdateActiveCheckState(sender As Object, e As EventArgs)
        ' Checked and unchecked share the normal colour and caption; only the indeterminate state
        ' differs.
        If FlagCheckA.CheckState = CheckState.Indeterminate Then
            FlagCheckA.ForeColor = Color.Red
            FlagCheckA.Text = StringResources.Lookup(1275615801)
            Return
        End If
        FlagCheckA.ForeColor = SystemColors.ControlText
        FlagCheckA.Text = StringResources.Lookup(1276829666)
    End Sub

    Private Sub UpdateEnabledCheckState(sender As Object, e As EventArgs)
        If FlagCheckB.CheckState = CheckState.Indeterminate Then
            FlagCheckB.ForeColor = Color.Red
            FlagCheckB.Text = StringResources.Lookup(1275615761)
            Return
        End If
        FlagCheckB.ForeColor = SystemColors.ControlText
        FlagCheckB.Text = StringResources.Lookup(1276846175)
    End Sub

    Private Sub UpdateOptionCheckState(sender As Object, e As EventArgs)
        If FlagCheckC.CheckState = CheckState.Indeterminate Then
            FlagCheckC.ForeColor = Color.Red
            FlagCheckC.Text = StringResources.Lookup(1275615852)
            Return
        End If
        FlagCheckC.ForeColor = SystemColors.ControlText
        FlagCheckC.Text = StringResources.Lookup(1276684804)
    End Sub
End Class
