' Combo-box cell for a DataGridView that can be flagged to draw as a disabled button instead of
' its value, and otherwise behaves as a string-valued combo cell. The flag belongs to each cell
' and is carried through Clone so copied rows keep it. When editing starts, the cell fills the
' GridComboEditor from the owning ComboBoxColumn's GetItems, selects the entry matching its
' current value and centres the editor vertically. On commit the editor's Text becomes the value.
Imports System.ComponentModel

#Region "DataGridView Coluna Pai SqLite3"

Friend NotInheritable Class FlaggedComboCell
    Inherits DataGridViewComboBoxCell

    ''' <summary>
    ''' Read by Paint; False by default, so a cell paints as a normal combo until SetFlagged(True)
    ''' is called.
    ''' </summary>
    Private pFixarItem As Boolean = False

    Public Function IsFlagged() As Boolean
        Return pFixarItem
    End Function

    Public Sub SetFlagged(ByVal Fixar As Boolean)
        pFixarItem = Fixar
    End Sub

    Public Overrides Function Clone() As Object
        'chamado para cada célula durante a operação de cópia de uma exibição de linha...

        Dim celula As FlaggedComboCell = DirectCast(MyBase.Clone(), FlaggedComboCell)
        ' The flag is copied explicitly so the cloned cell keeps the same appearance as its
        ' source.
        celula.SetFlagged(IsFlagged())
        Return celula
    End Function

    Public Overrides ReadOnly Property EditType() As Type
        Get
            ' PositionEditingPanel and InitializeEditingControl cast the grid's editing control to
            ' this type, so the two must stay in step.
            Return GetType(GridComboEditor)
        End Get
    End Property

    Protected Overloads Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal linha As Integer, ByVal cellState As System.Windows.Forms.DataGridViewElementStates, ByVal valor As Object, ByVal valorFormatado As Object, ByVal textoErro As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)
        If IsFlagged() Then
            Dim fPintarFundoCombo As Boolean

            If (paintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background Then
                Dim cb As New SolidBrush(cellStyle.BackColor)
                g.FillRectangle(cb, cellBounds)
                cb.Dispose()
            End If
            ' Starts True so the button face is drawn unless the current-cell check below paints
            ' the selection colour instead.
            fPintarFundoCombo = True

            With Me.DataGridView 'FIXAR NA SELEÇÃO POR CONTA DE VALOR FIXO POR COLUNA
                If Not .CurrentCell Is Nothing Then
                    ' Only the current cell gets the selection colour, and only when the selection
                    ' background is requested; other selected flagged cells still show the button.
                    If Me.ColumnIndex = .CurrentCell.ColumnIndex AndAlso Me.RowIndex = .CurrentCell.RowIndex _
                    AndAlso (paintParts And DataGridViewPaintParts.SelectionBackground) = DataGridViewPaintParts.SelectionBackground Then
                        'PINTAR FUNDO NA SELEÇÃO COM COR DE SELEÇÃO
                        Dim cb As New SolidBrush(cellStyle.SelectionBackColor)
                        g.FillRectangle(cb, cellBounds)
                        cb.Dispose()
                        fPintarFundoCombo = False
                    End If
                End If
            End With
            If (paintParts And DataGridViewPaintParts.Border) = DataGridViewPaintParts.Border Then
                PaintBorder(g, clipBounds, cellBounds, cellStyle, advancedBorderStyle)
            End If
            If fPintarFundoCombo Then
                'PINTAR CELULA COMO SE FOSSE O BOTÃO DO COMBO
                Dim gr As Rectangle = cellBounds
                Dim bo As Rectangle = Me.BorderWidths(advancedBorderStyle)

                gr.X += bo.X
                gr.Y += bo.Y
                ' With border widths X=0, Y=0, Width=1, Height=1 and a 100x22 cell, the rectangle
                ' keeps its origin and becomes 99x21, staying inside the border just painted.
                gr.Height -= bo.Y + bo.Height
                gr.Width -= bo.X + bo.Width
                ' No value text or drop-down arrow is drawn on this path, so a flagged cell shows
                ' only a greyed button.
                ButtonRenderer.DrawButton(g, gr, System.Windows.Forms.VisualStyles.PushButtonState.Disabled)
            End If
        Else
            MyBase.Paint(g, clipBounds, cellBounds, linha, cellState, valor, valorFormatado, textoErro, cellStyle, advancedBorderStyle, paintParts)
        End If
    End Sub

    ' Return the formatted value of the cell for clipboard or accessibility 
    ' requests.
    Protected Overloads Overrides Function GetFormattedValue(ByVal valor As Object, ByVal linha As Integer, ByRef cellStyle As DataGridViewCellStyle, ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object
        ' With 5 rows, 3 items and no DefaultNewRowValue, a null value in rows 0 to 3 displays
        ' Items(0) and row 4 displays an empty string. With no items, every row shows an empty
        ' string.
        If valor Is Nothing Then
            If Me.DefaultNewRowValue Is Nothing Then
                If linha < Me.DataGridView.Rows.Count - 1 AndAlso Me.Items.Count > 0 Then
                    Return Me.Items(0)
                Else
                    Return String.Empty
                End If
            Else
                Return Me.DefaultNewRowValue
            End If
        Else
            ' If either converter is missing, the raw value is returned unformatted instead of
            ' going through the base conversion.
            If formattedValueTypeConverter Is Nothing OrElse valueTypeConverter Is Nothing Then
                Return valor
            Else
                Return MyBase.GetFormattedValue(valor, linha, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
            End If
        End If
    End Function

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(String)
        End Get
    End Property


    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return MyBase.DefaultNewRowValue
        End Get
    End Property

    Public Overrides Function PositionEditingPanel(ByVal cellBounds As Rectangle, ByVal cellClip As Rectangle, ByVal cellStyle As DataGridViewCellStyle, ByVal singleVerticalBorderAdded As Boolean, ByVal singleHorizontalBorderAdded As Boolean, ByVal isFirstDisplayedColumn As Boolean, ByVal isFirstDisplayedRow As Boolean) As Rectangle
        Dim cmboCont As GridComboEditor = DirectCast(Me.DataGridView.EditingControl, GridComboEditor)
        ' A 30-pixel cell with a 22-pixel editor gives (30-22)\2 = 4, so the panel moves down 4
        ' and becomes 26 high. A taller editor gives a negative shift that moves it up.
        Dim dif As Integer = (cellBounds.Height - cmboCont.Height) \ 2
        cellBounds.Y += dif
        cellBounds.Height -= dif
        cellClip = cellBounds
        Return MyBase.PositionEditingPanel(cellBounds, cellClip, cellStyle, singleVerticalBorderAdded, singleHorizontalBorderAdded, isFirstDisplayedColumn, isFirstDisplayedRow)
    End Function

    Public Overrides Function ParseFormattedValue(ByVal valorFormatado As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As TypeConverter, ByVal valueTypeConverter As TypeConverter) As Object
        ' The converters are ignored and the editor's Text is returned even when it matches no
        ' list item, so typed text becomes the cell value.
        If TypeOf Me.DataGridView.EditingControl Is ComboBox Then
            valorFormatado = DirectCast(Me.DataGridView.EditingControl, ComboBox).Text
        End If
        Return valorFormatado
    End Function

    Public Overrides Sub InitializeEditingControl(ByVal linha As Integer, ByVal initialFormattedValue As Object, ByVal cellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(linha, initialFormattedValue, cellStyle)
        Dim cmboCont As GridComboEditor = DirectCast(Me.DataGridView.EditingControl, GridComboEditor)
        ' The editing control can be reused between cells, so its text and list are reset here to
        ' drop another cell's leftovers.
        cmboCont.Text = String.Empty
        Dim coluna As ComboBoxColumn = CType(Me.DataGridView.Columns(Me.ColumnIndex), ComboBoxColumn)
        cmboCont.Items.Clear()
        For Each it As String In coluna.GetItems()
            cmboCont.Items.Add(it)
        Next
        ' DBNull becomes an empty string before the lookup because CStr cannot convert DBNull. The
        ' returned index becomes the editor's selection.
        cmboCont.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(CType(Me.DataGridView.EditingControl, ComboBox), If(TypeOf Me.Value Is DBNull, String.Empty, CStr(Me.Value)), True, True, -1)
        cmboCont = Nothing
    End Sub
End Class

#End Region
