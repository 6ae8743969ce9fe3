' A list view that keeps one item selected. When a change leaves nothing selected, the deselected
' item is selected again after the event finishes, and ItemClick is raised for selection events.
' SelectedIndex and SelectedItem read and set through that single selection, and the focused item
' follows it.
Namespace Visual.WinForms

    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class ListView

        Public Sub New()
            DoubleBuffered = True
            MultiSelect = False
        End Sub

        Public Shadows _
            Event ItemClick(ByRef Item As System.Windows.Forms.ListViewItem)

        <System.ComponentModel.DesignerSerializationVisibility( _
        System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Shadows Property SelectedIndex() As Integer
            Get
                ' Returns -1 only for an empty list; with items but no selection it returns 0, so
                ' SelectedItem then yields the first item.
                If Items.Count <= 0 Then Return -1
                If SelectedItems Is Nothing OrElse SelectedItems.Count() <= 0 Then Return 0
                Return SelectedItems.Item(0).Index
            End Get
            Set(ByVal value As Integer)
                If value = -1 Then
                    SelectedItems.Clear()
                Else
                    Items.Item(value).Selected = True
                End If
            End Set
        End Property

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Shadows Property SelectedItem() As System.Windows.Forms.ListViewItem
            Get
                Dim IDX = SelectedIndex
                If IDX = -1 Then Return Nothing
                Return Items.Item(IDX)
            End Get
            Set(ByVal value As System.Windows.Forms.ListViewItem)
                value.Selected = True
            End Set
        End Property

        Private Function Mline() As Boolean
            Return MultiSelect
        End Function

        ''' <summary>
        ''' True while a restore is posted, so further deselections in the same change do not post
        ''' another and are passed to ItemClick instead.
        ''' </summary>
        Private Shad As Boolean = False

        Private Sub ListView_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles Me.ItemSelectionChanged
            If Not e.IsSelected And Not Shad Then
                Shad = True
                ' BeginInvoke defers the check until the selection change has finished, when
                ' SelectedItems shows whether another item took the selection.
                BeginInvoke(New System.Windows.Forms.ListViewItemSelectionChangedEventHandler(AddressOf RestauraSelecao), sender, e)
                Return
            Else
                RaiseEvent ItemClick(e.Item)
            End If
        End Sub

        Private Sub RestauraSelecao(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs)

            If SelectedItems Is Nothing OrElse SelectedItems.Count() <= 0 Then e.Item.Selected = True
            Shad = False
        End Sub

        Private Sub ListView_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Me.SelectedIndexChanged
            FocusedItem = SelectedItem
        End Sub

    End Class

End Namespace
