' Grid cell for date columns whose stored value is a string and whose editing is done by a
' DateEditingControl, compiled only when SildeMode is 0. When editing starts, the cell clears the
' control, copies the owning DateTimePickerColumn's format to it and loads the current value if it
' reads as a date. When editing ends, ParseFormattedValue returns the typed text or the picker's
' date as a dd/MM/yyyy string. Display formatting and ToString share the ShowMinDateAsBlank check,
' and ToString gives an empty string for missing or non-date values.
#If SildeMode = 0 Then
''' <summary>
''' Classe que define a aparência da célula de uma coluna específica
''' </summary>
<Security.SecuritySafeCritical()>
Friend NotInheritable Class DateTextBoxCell
    Inherits DataGridViewTextBoxCell

    ''' <summary>
    ''' Informações sobre o tipo de dado adotadas. No caso, tipo-Data
    ''' </summary>
    Public Overrides ReadOnly Property EditType As System.Type
        Get
            Return GetType(DateEditingControl)
        End Get
    End Property

    Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, valueTypeConverter As System.ComponentModel.TypeConverter, formattedValueTypeConverter As System.ComponentModel.TypeConverter, context As DataGridViewDataErrorContexts) As Object
        Dim vlRetorno As Object
        ' A missing value shows the column's default new-row value, or an empty string when that
        ' is also Nothing.
        If value Is Nothing Then
            If DefaultNewRowValue Is Nothing Then
                vlRetorno = String.Empty
            Else
                vlRetorno = DefaultNewRowValue
            End If
        ElseIf formattedValueTypeConverter Is Nothing OrElse valueTypeConverter Is Nothing Then
            vlRetorno = value
        Else
            If ShowMinDateAsBlank() AndAlso CDate(value) <= New DateTime(1753, 1, 1, 0, 0, 0) Then 'c 1.0.36030
                vlRetorno = String.Empty
            Else
                vlRetorno = MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
            End If
        End If
        Return vlRetorno
    End Function

    ''' <summary>
    ''' Values are kept as strings, which is why the editing setup and ToString test them with
    ''' IsDate before converting.
    ''' </summary>
    Public Overrides ReadOnly Property ValueType As System.Type
        Get
            Return GetType(String)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue As Object
        Get
            Return MyBase.DefaultNewRowValue
        End Get
    End Property

    ''' <summary>
    ''' Define o posicionamento da célula
    ''' </summary>
    Public Overrides Function PositionEditingPanel(ByVal cellBounds As Rectangle, ByVal cellClip As Rectangle, ByVal cellStyle As DataGridViewCellStyle, ByVal singleVerticalBorderAdded As Boolean, ByVal singleHorizontalBorderAdded As Boolean, ByVal isFirstDisplayedColumn As Boolean, ByVal isFirstDisplayedRow As Boolean) As Rectangle
        Dim vlTextBox As DateEditingControl = DirectCast(Me.DataGridView.EditingControl, DateEditingControl)

        ' Centers the editor vertically: a 30 pixel cell with a 21 pixel control gives (30-21)/2 =
        ' 4.5, truncated to 4, so the top moves down 4 and the height shrinks to 26. A control
        ' taller than the cell gives a negative shift.
        Dim vlDifferenceInHeight As Integer = CInt(Math.Truncate((cellBounds.Height - vlTextBox.Height) / 2.0))
        cellBounds.Y += vlDifferenceInHeight
        cellBounds.Height -= vlDifferenceInHeight

        ' The clip is replaced by the shifted bounds so the panel is clipped to the same rectangle
        ' it is placed in.
        cellClip = cellBounds

        Return MyBase.PositionEditingPanel(cellBounds, cellClip, cellStyle, singleVerticalBorderAdded, singleHorizontalBorderAdded, isFirstDisplayedColumn, isFirstDisplayedRow)
    End Function

    ''' <summary>
    ''' Converte o valor digitado no DataGridView em valor válido (no caso deste tipo de classe, para string - data)
    ''' </summary>
    Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As System.Windows.Forms.DataGridViewCellStyle, formattedValueTypeConverter As System.ComponentModel.TypeConverter, valueTypeConverter As System.ComponentModel.TypeConverter) As Object
        ' Any other editing control leaves the formatted value passed in unchanged.
        If TypeOf DataGridView.EditingControl Is NORRARA.Visual.TextBox Then
            formattedValue = DirectCast(DataGridView.EditingControl, NORRARA.Visual.TextBox).Text
        ElseIf TypeOf DataGridView.EditingControl Is DateTimePicker Then
            Dim Data As Date = DirectCast(DataGridView.EditingControl, DateTimePicker).Value
            ' The time part is dropped so only the calendar date reaches the dd/MM/yyyy string.
            Data = Data.Date
            formattedValue = NORRARA.Formatacao.CDataBrasil(Data.ToString, False, "dd/MM/yyyy")
        End If

        Return formattedValue
    End Function

    ''' <summary>
    ''' Inicializa o controle que será aberto, especificamente.
    ''' </summary>
    Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)

        Dim vlTextBox As DateEditingControl = DirectCast(DataGridView.EditingControl, DateEditingControl)
        ' Cleared first so that a value that is not a date leaves the control empty instead of
        ' holding earlier text.
        vlTextBox.Text = String.Empty

        Dim vlColuna As DateTimePickerColumn = CType(Me.DataGridView.Columns(Me.ColumnIndex), DateTimePickerColumn)
        vlColuna.DataType(NORRARA.Visual.TiposDados.Datas)    'Se retirar isso, pelo menos neste caso, o TypeColuna deixa de existir.
        vlTextBox.Format = vlColuna.Format()


        If Not Me.Value Is Nothing AndAlso IsDate(Me.Value) Then
            vlTextBox.Value = NORRARA.DataHora.CDateEx(Me.Value.ToString, String.Empty, False) '1.0.36287 - ACRESCENTEI O STRING.EMPTY. ASSIM, ELA SEMPRE VAI NA FORMATAÇÃO BRASILEIRA
        End If
        vlTextBox = Nothing
    End Sub


    ''' <summary>
    ''' Returns False, so formatting and ToString keep dates on or before 1 January 1753 instead of
    ''' blanking them.
    ''' </summary>
    Public Function ShowMinDateAsBlank() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Retorna o valor do objeto no formato string
    ''' </summary>
    Public Overrides Function ToString() As String
        If Me.Value Is Nothing OrElse Not IsDate(Me.Value) Then
            Return String.Empty
        Else
            If ShowMinDateAsBlank() AndAlso CDate(Me.Value) <= New DateTime(1753, 1, 1, 0, 0, 0) Then 'c 1.0.36030
                Return String.Empty
            Else
                Return NORRARA.Formatacao.CDataBrasil(CStr(Me.Value), False, "dd/MM/yyyy")
            End If
        End If
    End Function

End Class
#End If
