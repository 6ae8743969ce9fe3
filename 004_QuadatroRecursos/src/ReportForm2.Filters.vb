' Builds the filter conditions for this report form from its combo boxes and text boxes, and
' handles the events that lock fields, enable the date range and open lookup dialogs. Each Build
' function returns an empty string when its field adds no restriction, so callers can join the
' results. Conditions use "#" where the column is meant to go. Quotes typed by the user are
' doubled before they are placed in a literal.
Imports QUAVOTRA
Imports NORRARA
Imports NORRARA.Visual

Partial Public NotInheritable Class ReportForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents ReportDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ReportLabel As System.Windows.Forms.Label

#Region "EVENTOS DE CONTROLE DA JANELA"

    ''' <summary>
    ''' Reuses the criteria handler with no sender or event args, so HideCriteria must not depend on
    ''' either.
    ''' </summary>
    Public Sub RefreshView()
        Me.HideCriteria(Nothing, Nothing)
    End Sub

    'Controle de habilitação do campo de filtro
    Private Sub ToggleTextBoxLock(ByVal sender As Object, ByVal e As System.EventArgs) Handles TypeCombo.SelectedIndexChanged
        ' Any text containing "é" also matches "não é", so both comparison types lock the box.
        If InStr(1, Me.TypeCombo.Text, "é", CompareMethod.Text) > 0 Or InStr(1, Me.TypeCombo.Text, "não é", CompareMethod.Text) > 0 Then
            Me.DateFilterTextBox.TabStop = False
            Me.DateFilterTextBox.ReadOnly = True
            Me.DateFilterTextBox.BackColor = SystemColors.Control
            Me.DateFilterTextBox.Text = "Vazio"
            Me.ClearSearchButton.Visible = False
        Else
            ' The binary compare removes only the exact "Vazio" put there by the locked branch, so
            ' typed text survives.
            Me.DateFilterTextBox.Text = Replace(Me.DateFilterTextBox.Text, "Vazio", String.Empty, 1, -1, CompareMethod.Binary)
            Me.DateFilterTextBox.TabStop = True
            Me.DateFilterTextBox.ReadOnly = False
            Me.DateFilterTextBox.BackColor = SystemColors.Window
            Me.ClearSearchButton.Visible = True
        End If
    End Sub

    'Retorna a condição de filtro do campo de texto.
    Private Function BuildTextFilter() As String
        ' "não é" must be tested before "é", because "não é" also contains "é" and would otherwise
        ' take the wrong branch.
        If InStr(1, Me.TypeCombo.Text, "não é", CompareMethod.Text) > 0 Then
            BuildTextFilter = StringResources.GetCachedString(1275653668)
        ElseIf InStr(1, Me.TypeCombo.Text, "é", CompareMethod.Text) > 0 Then
            BuildTextFilter = StringResources.GetCachedString(1275653824)
        Else
            If Me.DateFilterTextBox.Text <> String.Empty Then
                ' CarLike is placed on both sides of the text, so "ab'c" gives "# LIKE '" &
                ' CarLike & "ab''c" & CarLike & "'".
                BuildTextFilter = "# LIKE '" & AppSession.GetDatabase().CarLike & Replace(Me.DateFilterTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "'"
            Else
                BuildTextFilter = String.Empty
            End If
        End If
    End Function

    'Retorna a condição de filtro numérica
    Private Function BuildNumericFilter() As String
        ' Val reads only the leading number, so "12x" gives "# = 12", while "abc", "0" or negative
        ' values give no filter.
        BuildNumericFilter = If(Val(Me.AccountTextBox.Text) <= 0.0#, String.Empty, "# = " & CStr(Val(Me.AccountTextBox.Text)))
    End Function

    'Retorna a condição de filtro do código
    Private Function BuildCodeFilter() As String
        If Me.StatusCombo.Text <> "Todos" Then
            If Val(Me.StatusCombo.Text) = 99 Then
                BuildCodeFilter = String.Empty
            Else
                BuildCodeFilter = "# = " & CStr(Val(Me.StatusCombo.Text))
            End If
        Else
            BuildCodeFilter = String.Empty
        End If
    End Function

    'Obtém o valor dos campos e encapsula-os conforme a restrição imposta.
    Private Function BuildFilterClause() As String
        'Controla os campos de texto
        BuildFilterClause = String.Empty

        ' Each Select adds at most one " AND (...)" condition, so a non-empty result always starts
        ' with " AND ". Unknown combo text or a blank box adds nothing.
        Select Case LCase(Trim(Me.JoinCombo.Text))
            Case "os inicie com"
                ' "Inicie" puts CarLike only after the text, and "contem" puts it on both sides.
                ' The collation makes the comparison ignore case and accents.
                BuildFilterClause = BuildFilterClause & If(Trim(Me.SecondValueTextBox.Text) = String.Empty, String.Empty, " AND (# COLLATE Latin1_General_CI_AI LIKE '" & Replace(Me.SecondValueTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "')")
            Case "os contem"
                BuildFilterClause = BuildFilterClause & If(Trim(Me.SecondValueTextBox.Text) = String.Empty, String.Empty, " AND (# COLLATE Latin1_General_CI_AI Like '" & AppSession.GetDatabase().CarLike & Replace(Me.SecondValueTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "')")
        End Select

        Select Case LCase(Trim(Me.OperatorCombo.Text))
            Case "os inicie com"
                BuildFilterClause = BuildFilterClause & If(Trim(Me.ValueTextBox.Text) = String.Empty, String.Empty, " AND (# COLLATE Latin1_General_CI_AI LIKE '" & Replace(Me.ValueTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "')")
            Case "os contem"
                BuildFilterClause = BuildFilterClause & If(Trim(Me.ValueTextBox.Text) = String.Empty, String.Empty, " AND (# COLLATE Latin1_General_CI_AI LIKE '" & AppSession.GetDatabase().CarLike & Replace(Me.ValueTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "')")
        End Select

        Select Case LCase(Trim(Me.FieldCombo.Text))
            Case "terminando com"
                ' "Terminando com" is the only case that puts CarLike before the text alone.
                BuildFilterClause = BuildFilterClause & If(Trim(Me.DocumentTextBox.Text) = String.Empty, String.Empty, " AND (# COLLATE Latin1_General_CI_AI LIKE '" & AppSession.GetDatabase().CarLike & Replace(Me.DocumentTextBox.Text, "'", "''") & "')")
            Case "os iniciem com"
                BuildFilterClause = BuildFilterClause & If(Trim(Me.DocumentTextBox.Text) = String.Empty, String.Empty, " AND (# COLLATE Latin1_General_CI_AI LIKE '" & Replace(Me.DocumentTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "')")
            Case "os contenham"
                BuildFilterClause = BuildFilterClause & If(Trim(Me.DocumentTextBox.Text) = String.Empty, String.Empty, " AND (# COLLATE Latin1_General_CI_AI LIKE '" & AppSession.GetDatabase().CarLike & Replace(Me.DocumentTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "')")
        End Select

    End Function

#End Region

#Region "EVENTOS DE CONTROLE"
    Private Sub SyncControlsEnabled(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Both date pickers follow the check box, so the date range is editable only while it is
        ' checked.
        Me.StartDatePicker.Enabled = Me.ExactMatchCheckBox.Checked
        Me.EndDatePicker.Enabled = Me.ExactMatchCheckBox.Checked
    End Sub

    Private Sub OnVisibleSituationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The "Atualizando" style is applied only while the form is visible. The same check is
        ' repeated for Shown below.
        If Me.Visible Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Atualizando)
    End Sub

    Private Sub OnShownSituationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.Visible Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Atualizando)
    End Sub

    Private Sub OpenFirstLookup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens a lookup that writes its choice into the product name box. The other arguments are
        ' left empty, and no field slot is set.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647365), Me.ProductNameTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OpenSecondLookup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same lookup pattern as above, but bound to the customer name box with a different title
        ' string.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.CustomerNameTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

#End Region

End Class
