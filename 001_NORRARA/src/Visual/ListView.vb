' Wraps a single inner WinForms ListView in a designer-visible control that allows only one
' selected item. Most properties and methods pass straight through to InnerListView, and its input
' events are re-raised under the same names. Selection is the one place with its own logic. A
' deselection queues ReselectItem through BeginInvoke, so a click on empty space puts the previous
' item back, while a click on another item leaves that item selected. SelectedIndex, SelectedItem
' and the SelectedIndexChanged handler build on each other and report index 0 whenever the list
' has items but nothing is selected.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations

Namespace Visual

	<ToolboxBitmap(GetType(System.Windows.Forms.ListView))>
	<System.Security.SecuritySafeCritical>
	Public Class ListView

        ''' <summary>
        ''' Set when a deselection has queued ReselectItem and cleared when ReselectItem runs, so
        ''' only one re-select is pending at a time.
        ''' </summary>
        Private _reselecting As Boolean = False

        ''' <summary>
        ''' While the flag is clear, any deselection is deferred to ReselectItem and does not raise
        ''' ItemClick. Every other change, including a deselection that arrives while a re-select is
        ''' pending, falls through and raises ItemClick.
        ''' </summary>
        Private Sub InnerListView_ItemSelectionChanged(b As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles InnerListView.ItemSelectionChanged
            If Not _reselecting AndAlso Not e.IsSelected Then
                _reselecting = True
                ' Deferred through the message queue because the selection of a newly clicked item
                ' arrives after its predecessor's deselection. Checking right away would always
                ' see zero selected items.
                BeginInvoke(New System.Windows.Forms.ListViewItemSelectionChangedEventHandler(AddressOf ReselectItem), New Object() {b, e})
                Return
            End If

            ' Example: with A selected, a click on B deselects A (queued) and then selects B,
            ' which raises ItemClick(B). ReselectItem then finds 1 selected item and only clears
            ' the flag.
            RaiseEvent ItemClick(e.Item)
        End Sub
        ''' <summary>
        ''' Runs after the queued selection events. Example: with A selected, a click on empty space
        ''' leaves 0 selected, so A is re-selected and that selection raises ItemClick(A).
        ''' </summary>
        Private Sub ReselectItem(b As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs)
            If InnerListView.SelectedItems.Count = 0 Then e.Item.Selected = True
            _reselecting = False
        End Sub
		Private Sub InnerListView_SelectedIndexChanged(b As Object, e As EventArgs) Handles InnerListView.SelectedIndexChanged
            ' SelectedItem falls back to Items(0) when nothing is selected, so focus moves to the
            ' first item in that case.
            InnerListView.FocusedItem = SelectedItem
        End Sub
        Private Sub InnerListView_DoubleClick(b As Object, e As EventArgs) Handles InnerListView.DoubleClick
            RaiseEvent DoubleClick(b, e)
        End Sub
		Private Sub InnerListView_KeyDown(b As Object, e As System.Windows.Forms.KeyEventArgs) Handles InnerListView.KeyDown
            RaiseEvent KeyDown(b, e)
        End Sub
        Private Sub InnerListView_KeyPress(b As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles InnerListView.KeyPress
            RaiseEvent KeyPress(b, e)
        End Sub
        Private Sub InnerListView_KeyUp(b As Object, e As System.Windows.Forms.KeyEventArgs) Handles InnerListView.KeyUp
            RaiseEvent KeyUp(b, e)
        End Sub
		Private Sub InnerListView_MouseDown(b As Object, e As System.Windows.Forms.MouseEventArgs) Handles InnerListView.MouseDown
            RaiseEvent MouseDown(b, e)
        End Sub
        Private Sub InnerListView_MouseUp(b As Object, e As System.Windows.Forms.MouseEventArgs) Handles InnerListView.MouseUp
            RaiseEvent MouseUp(b, e)
        End Sub
		Private Sub InnerListView_ItemChecked(b As Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles InnerListView.ItemChecked
            RaiseEvent ItemChecked(b, e)
        End Sub

		<DefaultValue(System.Windows.Forms.BorderStyle.Fixed3D)>
		Public Shadows Property BorderStyle As System.Windows.Forms.BorderStyle
			Get
                Return InnerListView.BorderStyle
            End Get
			Set(value As System.Windows.Forms.BorderStyle)
				InnerListView.BorderStyle = value
			End Set
		End Property

        ''' <summary>
        ''' The point is read in InnerListView's client coordinates, not this wrapper's.
        ''' </summary>
        Public Shadows Function HitTest(point As Point) As ListViewHitTestInfo
            Return InnerListView.HitTest(point)
        End Function
        Public Shadows Function HitTest(x As Integer, y As Integer) As ListViewHitTestInfo
            Return InnerListView.HitTest(x, y)
        End Function


        ''' <summary>
        ''' Carries the item whose selection state changed, not a click position.
        ''' </summary>
        Public Event ItemClick(Item As ListViewItem)
		Public Event ItemChecked As System.Windows.Forms.ItemCheckedEventHandler
        ''' <summary>
        ''' These Shadows events replace the wrapper's own. They are raised with InnerListView as
        ''' sender, because handlers pass on the inner control's sender argument unchanged.
        ''' </summary>
        Public Shadows Event DoubleClick As EventHandler
        Public Shadows Event MouseDown As System.Windows.Forms.MouseEventHandler
		Public Shadows Event MouseUp As System.Windows.Forms.MouseEventHandler
		Public Shadows Event KeyDown As System.Windows.Forms.KeyEventHandler
		Public Shadows Event KeyUp As System.Windows.Forms.KeyEventHandler
        Public Shadows Event KeyPress As System.Windows.Forms.KeyPressEventHandler

		''' <summary>
		''' Returns -1 only for an empty list. With items but no selection it reports 0. The setter
		''' index must be within Items, or -1 to clear the selection.
		''' </summary>
		<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
		Public Property SelectedIndex As Integer

			Get
                Dim hstItems As Integer = InnerListView.Items.Count

                ' An empty list is the only case that yields -1.
                If hstItems <= 0 Then
					Return -1
                ElseIf InnerListView.SelectedItems.Count > 0 Then
                    Return InnerListView.SelectedItems(0).Index
				End If

				' Items exist but none is selected, so 0 is reported even though item 0 is not
				' actually selected.
				Return 0
			End Get
			Set(value As Integer)
                ' Any value other than -1 indexes Items directly, so an index outside the
                ' collection throws from the collection indexer.
                If value = -1 Then
                    InnerListView.SelectedItems.Clear()
                Else
                    InnerListView.Items(value).Selected = True
                End If
			End Set
		End Property

		<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
		Public Property SelectedItem As ListViewItem

			Get
				' Inherits SelectedIndex's fallback, so a list with items and no selection returns
				' its first item.
				Dim intIndex = Me.SelectedIndex

				If intIndex = -1 Then
					Return Nothing
				End If

                Return InnerListView.Items(intIndex)
            End Get
			Set(value As ListViewItem)
				' Passing Nothing throws here.
				value.Selected = True
			End Set
		End Property

		''' <summary>
		''' Constant False and hidden from the designer, because the constructor fixes
		''' InnerListView.MultiSelect to False and the single-selection logic above relies on it.
		''' </summary>
		<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
		<Browsable(False), Editable(False), EditorBrowsable(EditorBrowsableState.Never), Bindable(False)>
		Public ReadOnly Property MultiSelect As Boolean
			Get
				Return False
			End Get
		End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Browsable(False), Editable(False), EditorBrowsable(EditorBrowsableState.Never), Bindable(False)>
        Public ReadOnly Property HideSelection As Boolean
            Get
                Return False
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <Browsable(False), Editable(False), EditorBrowsable(EditorBrowsableState.Never), Bindable(False)>
        Public ReadOnly Property UseCompatibleStateImageBehavior As Boolean
            Get
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Content serialization makes the designer write the items themselves into the form's code
        ''' rather than a property assignment.
        ''' </summary>
        <Localizable(True)>
        <MergableProperty(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Items As System.Windows.Forms.ListView.ListViewItemCollection

			Get
                Return InnerListView.Items
            End Get
		End Property
		<Localizable(True), MergableProperty(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
		<Editor("System.Windows.Forms.Design.ColumnHeaderCollectionEditor, System.Design, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor))>
		Public ReadOnly Property Columns As System.Windows.Forms.ListView.ColumnHeaderCollection

			Get
                Return InnerListView.Columns
            End Get
		End Property

		<DefaultValue(System.Windows.Forms.View.LargeIcon)>
		Public Property View As System.Windows.Forms.View
			Get
                Return InnerListView.View
            End Get
			Set(value As System.Windows.Forms.View)
				InnerListView.View = value
			End Set
		End Property

		<DefaultValue(False)>
		Public Property FullRowSelect As Boolean

			Get
				Return InnerListView.FullRowSelect
			End Get
			Set(value As Boolean)
				InnerListView.FullRowSelect = value
			End Set
		End Property

		<DefaultValue(System.Windows.Forms.ListViewAlignment.Top)>
		<Localizable(True)>
		Public Property Alignment As ListViewAlignment

			Get
				Return InnerListView.Alignment
			End Get
			Set(value As ListViewAlignment)
				InnerListView.Alignment = value
			End Set
		End Property

		<DefaultValue(True)>
		Public Property ShowGroups As Boolean

			Get
				Return InnerListView.ShowGroups
			End Get
			Set(value As Boolean)
				InnerListView.ShowGroups = value
			End Set
		End Property

		<DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Groups As ListViewGroupCollection
            Get
                Return InnerListView.Groups
            End Get
        End Property

        <DefaultValue(False)>
        Public Property LabelEdit As Boolean
            Get
                Return InnerListView.LabelEdit
            End Get
            Set(value As Boolean)
                InnerListView.LabelEdit = value
            End Set
        End Property
		Public Sub CheckAll(Optional Checked As Boolean = True)
			' Each item whose state actually changes fires InnerListView.ItemChecked, which is
			' forwarded as ItemChecked.
			For Each Item As ListViewItem In InnerListView.Items
				Item.Checked = Checked
			Next
		End Sub

		<DefaultValue(False)>
		Public Property CheckBoxes As Boolean

			Get
				Return InnerListView.CheckBoxes
			End Get
			Set(value As Boolean)
				InnerListView.CheckBoxes = value
			End Set
		End Property

		<DefaultValue(SortOrder.None)>
		Public Property Sorting As SortOrder

			Get
				Return InnerListView.Sorting
			End Get
			Set(value As SortOrder)
				InnerListView.Sorting = value
			End Set
		End Property

        Public Sub Sort()
            InnerListView.Sort()
        End Sub

        Public Sub AutoResize(Optional Column As Integer = -1)
            ' An empty list has no content to measure, so the header width is used instead.
            Dim hstItems As Boolean = InnerListView.Items.Count > 0

            ' A negative Column, including the default -1, resizes every column. Example:
            ' AutoResize(2) on an empty list sizes column 2 to its header text.
            If Column < 0 Then
                ' IIf returns Object, so the chosen style is converted back to
                ' ColumnHeaderAutoResizeStyle at the call.
                InnerListView.AutoResizeColumns(IIf(hstItems, ColumnHeaderAutoResizeStyle.ColumnContent, ColumnHeaderAutoResizeStyle.HeaderSize))
            Else
                InnerListView.AutoResizeColumn(Column, IIf(hstItems, ColumnHeaderAutoResizeStyle.ColumnContent, ColumnHeaderAutoResizeStyle.HeaderSize))
            End If
        End Sub

        ''' <summary>
        ''' The setter assigns one list to both the large and small image lists, but the getter
        ''' reads only LargeImageList.
        ''' </summary>
        Public Property ImageList As ImageList
            Get
                Return InnerListView.LargeImageList
            End Get
            Set(value As ImageList)
                InnerListView.LargeImageList = value
                InnerListView.SmallImageList = value
            End Set
        End Property

        Public Sub New()

            InitializeComponent()

            ' Sets double buffering on the wrapper. The remaining lines fix the inner list's
            ' settings, and three of those are exposed above as read-only constants.
            Me.DoubleBuffered = True

            InnerListView.LabelWrap = True
            InnerListView.MultiSelect = False
            InnerListView.HideSelection = False
            InnerListView.UseCompatibleStateImageBehavior = False
            InnerListView.ShowItemToolTips = True

        End Sub

        Public Shadows Sub [Select]()
            ' Uses the protected directed, forward overload so focus is passed on into the
            ' control's children rather than resting on the container.
            MyBase.Select(True, True)
        End Sub

    End Class

End Namespace
