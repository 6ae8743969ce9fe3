' Shows a modal form for editing an entry's name, an optional description, three tri-state flags
' and an optional checklist, all passed by reference. ShowEditor loads the controls from its
' arguments, calls CheckStatus once, then blocks in ShowDialog. Only when the user confirms with
' OK are the edited values copied back into the same arguments. While the form is open, name edits
' and checklist changes both go to CheckStatus, which enables or disables the OK button.
Imports NORRARA.Visual

Friend NotInheritable Class EntryEditDialog
    Inherits System.Windows.Forms.Form
    Private Sub ComboBoxCombinaveis1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub
    ''' <summary>
    ''' Returns True only when the dialog closes with DialogResult.OK; on any other result every
    ''' ByRef argument and the VS array are left as they were passed in.
    ''' </summary>
    Public Function ShowEditor(ByRef entryName As String, ByRef description As String, _
                          ByVal withDescription As Boolean, ByRef firstFlag As TriState, _
                          ByRef secondFlag As TriState, ByRef thirdFlag As TriState, _
                          ByRef VS As ItemCheck(), ByVal Titl As String, _
                          ByVal IsMyUser As Boolean) As Boolean
        If withDescription Then
            Me.HeaderLabel.Text = StringLookup.nw(-1217774316)
            Me.DescriptionLabel.Visible = True
            Me.DescriptionBox.Visible = True
            Me.DescriptionBox.Text = description
            ' An empty Titl falls back to a looked-up default title, which differs between the two
            ' modes.
            Me.Text = If(Titl.Length = 0, _
                StringLookup.nw(-1217774252), _
                Titl)
        Else
            Me.HeaderLabel.Text = StringLookup.nw(-1217780849)
            Me.DescriptionLabel.Visible = False
            Me.DescriptionBox.Visible = False
            Me.DescriptionBox.Text = String.Empty
            Me.Text = If(Titl.Length = 0, _
                StringLookup.nw(-1217774332), _
                Titl)
        End If
        Me.NameBox.Text = entryName
        Dim f0 As Integer
        Dim ok As Boolean
        ' Each flag maps the same way: True shows the box checked, False hides it unchecked, and
        ' any other value shows it unchecked.
        If firstFlag = TriState.True Then
            Me.FirstFlagCheck.Checked = True
            Me.FirstFlagCheck.Visible = True
        ElseIf firstFlag = TriState.False Then
            Me.FirstFlagCheck.Checked = False
            Me.FirstFlagCheck.Visible = False
        Else
            Me.FirstFlagCheck.Checked = False
            Me.FirstFlagCheck.Visible = True
        End If
        If secondFlag = TriState.True Then
            Me.SecondFlagCheck.Checked = True
            Me.SecondFlagCheck.Visible = True
        ElseIf secondFlag = TriState.False Then
            Me.SecondFlagCheck.Checked = False
            Me.SecondFlagCheck.Visible = False
        Else
            Me.SecondFlagCheck.Checked = False
            Me.SecondFlagCheck.Visible = True
        End If
        ' With IsMyUser the third box is always disabled; in description mode it is also forced
        ' checked and visible, so it comes back as True on OK.
        Me.ThirdFlagCheck.Enabled = Not IsMyUser
        If withDescription Then
            If IsMyUser Then
                Me.ThirdFlagCheck.Checked = True
                Me.ThirdFlagCheck.Visible = True
            ElseIf thirdFlag = TriState.True Then
                Me.ThirdFlagCheck.Checked = True
                Me.ThirdFlagCheck.Visible = True
            ElseIf thirdFlag = TriState.False Then
                Me.ThirdFlagCheck.Checked = False
                Me.ThirdFlagCheck.Visible = False
            Else
                Me.ThirdFlagCheck.Checked = False
                Me.ThirdFlagCheck.Visible = True
            End If
        Else
            Me.ThirdFlagCheck.Checked = False
            Me.ThirdFlagCheck.Visible = False
        End If


        If Not VS Is Nothing AndAlso VS.Length > 0 Then
            Dim O As ItemCheck
            ' Items are added in VS order, so list index f0 matches VS(f0) when results are copied
            ' back.
            Me.ItemList.Items.Clear()
            For Each O In VS
                Me.ItemList.Items.Add(O.Text, O.Checked)
            Next
            If Me.ItemList.Items.Count > 0 Then
                Me.ItemList.SelectedIndex = 0
            End If
            Me.ItemsLabel.Visible = True
            Me.ItemList.Visible = True
        Else
            Me.ItemsLabel.Visible = False
            Me.ItemList.Visible = False
            ' Without a checklist the list is hidden and the form is given a fixed height.
            Me.Height = 280
        End If
        ' Starts as if no item is checked, so a non-empty list keeps OK disabled until an item
        ' check event reports otherwise.
        Me.CheckStatus(False)
        If Me.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            entryName = Me.NameBox.Text
            ' Description and third flag are written back only in description mode; otherwise the
            ' caller's values stay unchanged.
            If withDescription = True Then
                description = Me.DescriptionBox.Text
                thirdFlag = If(Me.ThirdFlagCheck.Checked = True, TriState.True, TriState.UseDefault)
            End If
            ' An unchecked box gives UseDefault, never False: a flag passed in as False is hidden
            ' and unchecked, so after OK it comes back as UseDefault.
            firstFlag = If(Me.FirstFlagCheck.Checked = True, TriState.True, TriState.UseDefault)
            secondFlag = If(Me.SecondFlagCheck.Checked = True, TriState.True, TriState.UseDefault)
            If Not VS Is Nothing AndAlso VS.Length > 0 Then
                If Me.ItemList.Items.Count > 0 Then
                    For f0 = 0 To Me.ItemList.Items.Count - 1
                        VS(f0).Checked = Me.ItemList.GetItemChecked(f0)
                    Next
                End If
            End If
            ok = True
        Else
            ok = False
        End If
        Return ok
    End Function
    Private Sub NameBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameBox.TextChanged
        ' Passes True when at least one item is checked, so typing a name cannot enable OK while
        ' the list has items and none of them is checked.
        Call Me.CheckStatus((Me.ItemList.CheckedItems.Count > 0))
    End Sub
    Private Sub CheckStatus(ByVal UnckeckedItemsExists As Boolean, _
                            ByVal CheckedItemsIndices As Int32()) Handles ItemList.AfterItemCheck
        ' Forwards only the event's Boolean argument; the index array is not used.
        Call Me.CheckStatus(UnckeckedItemsExists)
    End Sub
    Private Sub CheckStatus(ByVal UnckeckedItemsExists As Boolean)
        ' OK needs a name that is not blank after trimming, plus a True flag whenever the list has
        ' items. For example, name "a" with three items and False gives disabled, while an empty
        ' list gives enabled.
        Me.OkButton.Enabled = (Me.NameBox.Text.Trim.Length > 0 AndAlso _
                    (If(Me.ItemList.Items.Count <= 0, _
                        True, _
                        UnckeckedItemsExists) _
                    ))
    End Sub
    Private Sub PermissaoGroupsMan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loads the window icon and the header image from ResLib, using resource names taken from
        ' StringLookup.
        Me.Icon = NORRARA.ResLib.RecIcone(StringLookup.nw(-1217774233), 0)
        Me.IconBox.Image = NORRARA.ResLib.RecImagem(StringLookup.nw(-1217774198), 32)
    End Sub
End Class
