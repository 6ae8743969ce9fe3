Namespace Visual.WinForms.Grid

    ''' <summary>
    ''' Coluna de texto do FlexGrid com tipo de dados e casas decimais.
    ''' </summary>
    Public Class FlexGridColumn
        Inherits DataGridViewTextBoxColumn

        Public Property DataType As TiposDadosForms = TiposDadosForms.vTextoLivre
        Public Property Decimals As Short = 0

        Public Overrides Function Clone() As Object
            Dim c As FlexGridColumn = CType(MyBase.Clone(), FlexGridColumn)
            c.DataType = Me.DataType
            c.Decimals = Me.Decimals
            Return c
        End Function
    End Class

    ''' <summary>
    ''' Coluna de datas do FlexGrid.
    ''' </summary>
    Public Class FlexGridColumnDate
        Inherits FlexGridColumn

        Public Property DateFormat As DateTimePickerFormat = DateTimePickerFormat.Short
        Public Property DateCustomFormat As String = String.Empty
        Public Property HideDefaultValue As Boolean = False

        Public Overrides Function Clone() As Object
            Dim c As FlexGridColumnDate = CType(MyBase.Clone(), FlexGridColumnDate)
            c.DateFormat = Me.DateFormat
            c.DateCustomFormat = Me.DateCustomFormat
            c.HideDefaultValue = Me.HideDefaultValue
            Return c
        End Function
    End Class

    ''' <summary>
    ''' Coluna de lista do FlexGrid; suas células podem ser desabilitadas uma a uma.
    ''' </summary>
    Public Class FlexGridColumnComboBox
        Inherits DataGridViewComboBoxColumn

        Public Sub New()
            MyBase.New()
            Me.CellTemplate = New FlexGridViewCellComboBox
        End Sub
    End Class

    ''' <summary>
    ''' Célula de lista que pode ser desabilitada: fica somente leitura e aparece acinzentada.
    ''' </summary>
    Public Class FlexGridViewCellComboBox
        Inherits DataGridViewComboBoxCell

        Private pDisabled As Boolean = False

        Public Property Disabled As Boolean
            Get
                Return pDisabled
            End Get
            Set(value As Boolean)
                pDisabled = value
                If Me.DataGridView IsNot Nothing AndAlso Me.RowIndex >= 0 Then Me.ReadOnly = value
            End Set
        End Property

        Public Overrides Function Clone() As Object
            Dim c As FlexGridViewCellComboBox = CType(MyBase.Clone(), FlexGridViewCellComboBox)
            c.pDisabled = Me.pDisabled
            Return c
        End Function

        Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer, elementState As DataGridViewElementStates, value As Object, formattedValue As Object, errorText As String, cellStyle As DataGridViewCellStyle, advancedBorderStyle As DataGridViewAdvancedBorderStyle, paintParts As DataGridViewPaintParts)
            If pDisabled Then
                cellStyle.ForeColor = SystemColors.GrayText
                cellStyle.BackColor = SystemColors.Control
            End If
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
        End Sub
    End Class

    ''' <summary>
    ''' Base das células de botão do FlexGrid: o texto do botão vem de DefaultNewRowValue e a célula
    ''' pode ser desabilitada (não dispara ButtonClick e aparece acinzentada).
    ''' </summary>
    Public MustInherit Class FlexGridViewCellButtonBase
        Inherits DataGridViewButtonCell

        Private pDisabled As Boolean = False

        Public Property Disabled As Boolean
            Get
                Return pDisabled
            End Get
            Set(value As Boolean)
                pDisabled = value
                If Me.DataGridView IsNot Nothing AndAlso Me.RowIndex >= 0 Then
                    Me.ReadOnly = value
                    Me.DataGridView.InvalidateCell(Me)
                End If
            End Set
        End Property

        Public Overrides Function Clone() As Object
            Dim c As FlexGridViewCellButtonBase = CType(MyBase.Clone(), FlexGridViewCellButtonBase)
            c.pDisabled = Me.pDisabled
            Return c
        End Function

        Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer, elementState As DataGridViewElementStates, value As Object, formattedValue As Object, errorText As String, cellStyle As DataGridViewCellStyle, advancedBorderStyle As DataGridViewAdvancedBorderStyle, paintParts As DataGridViewPaintParts)
            If pDisabled Then
                If (paintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background Then
                    Using b As New SolidBrush(cellStyle.BackColor)
                        graphics.FillRectangle(b, cellBounds)
                    End Using
                End If
                If (paintParts And DataGridViewPaintParts.Border) = DataGridViewPaintParts.Border Then
                    PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle)
                End If
                Dim bo As Rectangle = Me.BorderWidths(advancedBorderStyle)
                Dim r As New Rectangle(cellBounds.X + bo.X, cellBounds.Y + bo.Y, cellBounds.Width - bo.Width - bo.X, cellBounds.Height - bo.Height - bo.Y)
                ButtonRenderer.DrawButton(graphics, r, CStr(formattedValue), cellStyle.Font, False, System.Windows.Forms.VisualStyles.PushButtonState.Disabled)
            Else
                MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
            End If
        End Sub
    End Class

    Public Class FlexGridViewCellButton
        Inherits FlexGridViewCellButtonBase

        Public Overrides ReadOnly Property DefaultNewRowValue As Object
            Get
                Return "..."
            End Get
        End Property
    End Class

    Public Class FlexGridViewCellButtonDown
        Inherits FlexGridViewCellButtonBase

        Public Overrides ReadOnly Property DefaultNewRowValue As Object
            Get
                Return ChrW(&H25BC)
            End Get
        End Property
    End Class

    Public Class FlexGridViewCellButtonFind
        Inherits FlexGridViewCellButtonBase

        Public Overrides ReadOnly Property DefaultNewRowValue As Object
            Get
                Return "?"
            End Get
        End Property
    End Class

    Public Class FlexGridViewCellButtonCalendar
        Inherits FlexGridViewCellButtonBase

        Public Overrides ReadOnly Property DefaultNewRowValue As Object
            Get
                Return "31"
            End Get
        End Property
    End Class

End Namespace
