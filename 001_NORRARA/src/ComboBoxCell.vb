''' <summary>
''' A grid cell type whose only customization is that a cell in a newly added row starts with no
''' value.
''' </summary>
Friend NotInheritable Class ComboBoxCell
    Inherits CellBase

#Region "implements DataGridViewColumn"

#Region "Properties"

#Region "Get e Set"

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return Nothing
        End Get
    End Property

#End Region

#End Region

#End Region

End Class
