' Shows, hides and fills optional input fields on the product form according to checkbox and combo
' state, and keeps the combined code in TextBox23 up to date. When checked, each toggle handler
' shows a label and box pair; when unchecked, it hides and clears them, so hidden fields never
' keep old text. Some handlers also fill in a cached default when the newly shown box holds no
' positive number. Changes to both status and suffix lead to UpdateResultText, so the combined
' text is rebuilt whichever input changes.
Partial Public NotInheritable Class ProductForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for both FormClosing and FormClosed, refreshing the image controls at each stage of
    ''' closing.
    ''' </summary>
    Private Sub OnConflictLinkClicked(sender As Object, e As EventArgs) Handles Me.FormClosing, Me.FormClosed
        RefreshImageControls()
    End Sub

    Private Sub OnNumberChanged(sender As Object, e As EventArgs)
        ' Val reads only the leading numeric part and gives 0 for empty or non-numeric text, so "5
        ' - x" counts as 5 and shows the extra field, while "" hides it.
        Dim number As Double = Val(StatusCombo.Text)
        If number = 3 OrElse number = 5 OrElse number = 8 Then
            ExtraLabel.Visible = True
            ExtraBox.Visible = True
        Else
            ExtraLabel.Visible = False
            ExtraBox.Visible = False
            ExtraBox.Text = String.Empty
        End If
        UpdateResultText()
    End Sub

    Private Sub OnSuffixChanged(sender As Object, e As EventArgs)
        UpdateResultText()
    End Sub

    Private Sub UpdateResultText()
        ' Both combo texts go through Val before CStr, so non-numeric text becomes "0"; the suffix
        ' is then passed to ImpZeros with width 2 and appended after the status number.
        TextBox23.Text = CStr(Val(StatusCombo.Text)) & NORRARA.Formatacao.ImpZeros(CStr(Val(ComboBox24.Text)), 2, False, True, False)
    End Sub

    Private Sub OnRangeToggled(sender As Object, e As EventArgs) Handles RangeCheck.CheckedChanged
        If RangeCheck.Checked Then
            RangeStartBox.Visible = True
        Else
            RangeStartBox.Visible = False
            RangeStartBox.Text = String.Empty
        End If
    End Sub

    Private Sub OnSecondaryToggled(sender As Object, e As EventArgs)
        If CheckBox25.Checked Then
            Label30.Visible = True
            TextBox21.Visible = True
            Label31.Visible = True
            TextBox22.Visible = True
            ' The default is applied only when ValEx reads the current text as zero or less, so a
            ' positive value already typed is kept.
            If NORRARA.Numeros.ValEx(TextBox21.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                TextBox21.Text = StringResources.GetCachedString(1277086333)
            End If
        Else
            Label30.Visible = False
            TextBox21.Visible = False
            TextBox21.Text = String.Empty
            Label31.Visible = False
            TextBox22.Visible = False
            TextBox22.Text = String.Empty
        End If
    End Sub

    Private Sub OnPeriodToggled(sender As Object, e As EventArgs)
        If CheckBox16.Checked Then
            Label29.Visible = True
            TextBox20.Visible = True
            ' Same seeding rule as the secondary fields.
            If NORRARA.Numeros.ValEx(TextBox20.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                TextBox20.Text = StringResources.GetCachedString(1277086333)
            End If
        Else
            Label29.Visible = False
            TextBox20.Visible = False
            TextBox20.Text = String.Empty
        End If
    End Sub

    Private Sub UncheckConflictingOption(sender As Object, e As EventArgs)
        ' Only CheckBox36 is cleared here; checking it afterwards is not undone by this handler.
        If PrimaryOptionCheck.Checked And CheckBox36.Checked Then
            CheckBox36.Checked = False
        End If
    End Sub

    Private Sub HighlightStatusOnCheck(sender As Object, e As EventArgs)
        If CheckBox43.Checked Then
            ' Red marks the checked state, and MenuText restores the system default when the box
            ' is unchecked.
            CheckBox43.ForeColor = Color.Red
        Else
            CheckBox43.ForeColor = SystemColors.MenuText
        End If
    End Sub

    Private Sub HighlightOwnerOnCheck(sender As Object, e As EventArgs)
        If ActiveCheck.Checked Then
            ActiveCheck.ForeColor = Color.Red
        Else
            ActiveCheck.ForeColor = SystemColors.MenuText
        End If
    End Sub

End Class
