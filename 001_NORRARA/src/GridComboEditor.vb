''' <summary>
''' A drop-down-list ComboBox that the DataGridView hosts as an editing control. The grid hands it
''' its DataGridView, row index and cell style, and reads the chosen text back as the formatted
''' value. A change of selection raises the valueChanged flag and tells the grid the current cell is
''' dirty. For that reason EditingControlDataGridView must be assigned before any selection change
''' occurs.
''' </summary>
Friend NotInheritable Class GridComboEditor
    Inherits ComboBox
    Implements IDataGridViewEditingControl

    ' Implements the IDataGridViewEditingControl interface.

#Region "Fields"

    ''' <summary>
    ''' Assigned by the grid through EditingControlDataGridView. OnSelectedIndexChanged dereferences
    ''' it, so it must be set before the selection first changes.
    ''' </summary>
    Private dataGridViewControl As DataGridView
    ''' <summary>
    ''' Dirty flag that OnSelectedIndexChanged sets to True and the grid resets through
    ''' EditingControlValueChanged.
    ''' </summary>
    Private valueChanged As Boolean = False
    Private rowIndex As Integer

#End Region

#Region "Constructors"

    Public Sub New()

        ' DropDownList stops the user from typing free text, so the value shown can only come from
        ' the items.
        Me.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList

    End Sub

#End Region

#Region "Methods"

#Region "implements IDataGridViewEditingControl"

#Region "Properties"

#Region "Get e Set"

    Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get

            Return Me.Text

        End Get
        Set(newValue As Object)

            ' CType converts the grid's formatted value to the text shown; a Nothing value passes
            ' through as Nothing.
            Me.Text = CType(newValue, String)

        End Set
    End Property

    Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get

            Return rowIndex

        End Get
        Set(value As Integer)

            rowIndex = value

        End Set
    End Property

    Public Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get

            Return dataGridViewControl

        End Get
        Set(value As DataGridView)

            dataGridViewControl = value

        End Set
    End Property

    Public Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get

            Return valueChanged

        End Get
        Set(value As Boolean)

            valueChanged = value

        End Set
    End Property


#End Region

    ''' <summary>
    ''' Implemented privately, so the grid can still reach it through the interface; the panel uses
    ''' the combo's own cursor.
    ''' </summary>
    Private ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get

            Return MyBase.Cursor

        End Get
    End Property

#End Region


#Region "Implements interface"

    ''' <summary>
    ''' The context is ignored, so display, commit and parse requests all receive the same Text.
    ''' </summary>
    Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As [Object] Implements IDataGridViewEditingControl.GetEditingControlFormattedValue

        Return Me.Text

    End Function

    ''' <summary>
    ''' Only the font and the two colors are copied; alignment, padding and the other cell style
    ''' settings are not applied.
    ''' </summary>
    Public Sub ApplyCellStyleToEditingControl(dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl

        Me.Font = dataGridViewCellStyle.Font
        Me.ForeColor = dataGridViewCellStyle.ForeColor
        Me.BackColor = dataGridViewCellStyle.BackColor

    End Sub

    Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey

        ' Let the grid handle only the Escape key.
        Select Case keyData And Keys.KeyCode
            ' Returning False for Escape leaves that key to the grid, so the grid can cancel the
            ' edit. Any other key, such as an arrow, goes to the combo instead of moving the
            ' grid's current cell.
            Case Keys.Escape
                Return False

            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' The selectAll argument is ignored.
    ''' </summary>
    Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit

        ' No preparation needs to be done.

    End Sub

    ''' <summary>
    ''' False tells the grid not to reposition the control after each value change.
    ''' </summary>
    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get

            Return False

        End Get
    End Property

#End Region
#End Region

#Region "protected"

    Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)

        ' The flag is raised before the notification, so whatever runs when the grid marks the
        ' cell dirty already sees the control as changed.
        Me.valueChanged = True
        ' This call requires EditingControlDataGridView to be assigned; otherwise it throws
        ' NullReferenceException.
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)

        ' The base call comes last, so SelectedIndexChanged subscribers run only after the grid
        ' knows the cell is dirty.
        MyBase.OnSelectedIndexChanged(e)

    End Sub

#End Region

#End Region

End Class
