''' <summary>
''' Loads the result of an SQL query into a FlexGrid. Initialize must run first because ClearGrid,
''' Fill and SetColumnAlignment all work on the grid field it sets. Fill runs the query through the
''' application database and picks a format per field, either from the caller or derived from field
''' types. It then adds one grid column per field whose format is not the skip marker, writes the
''' headers, and walks the recordset, formatting each value into a cell. Unless the binder is
''' silent, Fill also drives a progress popup and marks the owner form's query status as running,
''' then finished.
''' </summary>
Public NotInheritable Class GridBinder

#Region "Declaracoes"

#Region "Variaveis privadas"
    ''' <summary>
    ''' Target grid shared by every method; it stays Nothing until Initialize runs, so calling Fill
    ''' or ClearGrid earlier fails.
    ''' </summary>
    Private WithEvents grid As NORRARA.Visual.FlexGrid
    Private captionText, titleText As String
    ''' <summary>
    ''' When True, Fill skips the progress popup and the owner form's query-status styling, but
    ''' still restores cursor, visibility and layout.
    ''' </summary>
    Private isSilent As Boolean = False
#End Region
#End Region

#Region "Construtor"
    Public Sub New()
    End Sub
#End Region

#Region "Metodos"

#Region "Metodos publicos"

#Region "Controle interno"
    ''' <summary>
    ''' Fixes the grid's editing options (menus on, row insert, remove and move off) and then
    ''' empties it, so a new binding always starts with no rows or columns.
    ''' </summary>
    Public Sub Initialize(ByVal targetGrid As NORRARA.Visual.FlexGrid, Optional ByVal silent As Boolean = False)
        isSilent = silent
        grid = targetGrid
        grid.AllowMenus = True
        grid.AllowInsertRemoveRows = False
        grid.AllowMoveRows = False
        'Cria flex grade em branco
        ClearGrid()
    End Sub

    Public Sub ClearGrid()
        'Limpa coluna e linhas
        grid.ClearRows()
        ' Rows are cleared before columns so no row data is left over when the column set goes
        ' away.
        grid.ClearCols()
    End Sub
#End Region

#Region "Montagem tabela"
    ''' <summary>
    ''' Returns True on success, including when the query yields no recordset. Returns False only
    ''' after an exception has been caught and shown. When formats is passed, it is indexed by field
    ''' position, including a hidden first field, so it needs FieldCount entries. loadedCallback
    ''' receives the live recordset as its sender before any column is built.
    ''' </summary>
    Public Function Fill(ByVal title As String, ByVal sqlText As String, ByVal formats As String(), ByVal reserved As Boolean, ByVal longFormat As Boolean, ByVal loadedCallback As EventHandler(Of EventArgs)) As Boolean
        ' Records whether the form status was switched to running, so the Catch block resets it
        ' only in that case.
        Dim querying As Boolean = False
        Try
            Dim cellText As String
            Dim records As NORRARA.Dados.Recordset
            Dim valueIndex As Integer
            Dim colIndex, fieldIndex As Short
            Dim errorMessage As String = String.Empty
            cellText = String.Empty
            Dim colAddIndex, headerIndex As Integer
            Dim formatText As String = String.Empty
            Dim lastField As Short
            Dim fieldType As NORRARA.Dados.TiposDadosDB
            Dim fieldName As String = String.Empty
            Dim matchFormat As String = String.Empty
            Dim otherFormat As String = String.Empty
            records = Nothing
            titleText = title
            'Cria flex grade em branco
            ClearGrid()
            'Proibe redenrizar
            grid.Visible = False
            'Suspende layout do flex, para diminuir efeito de refresh on screen
            grid.SuspendLayout()
            'Cria o recordset
            Call AppSession.GetDatabase().TBExecutaSql(sqlText, records, errorMessage, False, String.Empty, True)
            'Verifica retorno
            If records Is Nothing OrElse records.RecordCount <= 0 Then
                ' With no rows, an error text is raised only when its first two characters,
                ' lowercased, differ from one cached prefix. Any other empty result falls through
                ' and is not treated as an error.
                If errorMessage <> String.Empty AndAlso LCase(Left(errorMessage, 2)) <> StringResources.GetCachedString(1276676947) Then
                    ' StrDup repeats only the first character of its resource string, here 134
                    ' times. The original message is embedded with one resource substring replaced
                    ' by another.
                    errorMessage = StringResources.GetCachedString(1276833889) & StrDup(134, StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276837598) & Replace(errorMessage, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276837401)) & StringResources.GetCachedString(1276644135)
                    Throw New Exception(errorMessage & StringResources.GetCachedString(1276837479))
                End If
            End If
            Dim recordCount As Integer
            Dim firstCol As Short
            ' A Nothing recordset leaves the grid empty but visible, and is reported as success.
            If records Is Nothing Then
                'Mouse segue padrao
                Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                grid.AutoRedraw = True
                grid.Visible = True
                grid.ResumeLayout()
                Return True
            End If

            ' The callback runs before the owner form's query status is set and before redraw is
            ' suspended.
            If loadedCallback IsNot Nothing Then
                loadedCallback(records, New EventArgs)
            End If
            Dim row As Integer
            Dim ownerForm As Object
            If isSilent = False Then
                ownerForm = grid.FindForm
                Call FormStateHelpers.ApplyQueryStatusStyle(ownerForm, NORRARA.Visual.SituacaoConsultas.Consultando)
                querying = True
            End If
            'Suspende o redesenho
            grid.AutoRedraw = False

            'Verifica o tamanho do array (entende-se que o mesmo contém os tipos de formatação)
            If formats Is Nothing Then
                ' Both DateTime widths are built once per call, and the field name decides which
                ' one applies to each column.
                matchFormat = ReportHelper.BuildPaddedUnitText(longFormat, True)
                otherFormat = ReportHelper.BuildPaddedQuantityText(longFormat, True)
                ' Sizing the array to FieldCount keeps format indexes aligned with field indexes;
                ' a shorter caller-supplied array would raise an index error, caught below.
                ReDim formats(records.FieldCount - 1)
                For fieldIndex = 0 To records.FieldCount - 1
                    'Retorna o nome do campo
                    fieldName = records.FieldName(fieldIndex)
                    'retorna o tipo do campo
                    fieldType = records.FieldType(fieldIndex)
                    'Default
                    formats(fieldIndex) = String.Empty
                    'Parametrizada a coluna
                    Select Case fieldType
                        Case NORRARA.Dados.TiposDadosDB.tInteger, NORRARA.Dados.TiposDadosDB.tFloat, NORRARA.Dados.TiposDadosDB.tMoney
                            formats(fieldIndex) = StringResources.GetCachedString(1276648305)
                        Case NORRARA.Dados.TiposDadosDB.tDateTime
                            formats(fieldIndex) = If(InStr(1, LCase(fieldName), StringResources.GetCachedString(1276837503)) > 0, matchFormat, otherFormat)
                        Case NORRARA.Dados.TiposDadosDB.tDate
                            formats(fieldIndex) = StringResources.GetCachedString(1276833962)
                        Case Else
                            formats(fieldIndex) = StringResources.GetCachedString(1276676439)
                    End Select
                Next
            End If

            'Menos uma coluna
            Dim skipFirst As Integer
            skipFirst = 0
            ' A first field whose lowercased name matches the cached name is never shown. For
            ' example, with 5 fields and a match, only fields 1 to 4 are candidates for columns.
            If LCase(records.FieldName(0)) = StringResources.GetCachedString(1276679855) Then
                skipFirst = 1
            End If
            'Primeira coluna exibida
            firstCol = CShort(skipFirst)
            'Ultimo campo
            lastField = CShort(records.FieldCount)
            'Número de itens
            recordCount = records.RecordCount
            ' colIndex counts grid columns apart from field indexes because fields whose format is
            ' the skip marker get no column. With candidate fields 1 to 4 and field 2 skipped,
            ' grid columns 0, 1 and 2 map to fields 1, 3 and 4.
            colIndex = 0
            'Adiciona o número correspondente de colunas
            For colAddIndex = firstCol To lastField - 1
                'Vai fazendo contagem corrente para não dar erro quando tiver registro retornando
                If formats(colAddIndex) <> StringResources.GetCachedString(1276644140) Then
                    'Redefine dimensão das colunas
                    grid.AddColText(String.Empty, NORRARA.Visual.TiposDados.Texto, 0, True, String.Empty, 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
                    'Define alinhamento
                    Call SetColumnAlignment(colIndex, cellText, formats(colAddIndex))
                    colIndex = CShort(colIndex + 1)
                End If
            Next
            ' Headers reuse the same skip test as the column pass, so each header lands on the
            ' column built for its field.
            colIndex = 0
            For headerIndex = firstCol To lastField - 1
                'Vai fazendo contagem corrente para não dar erro quando tiver registro retornando
                If formats(headerIndex) <> StringResources.GetCachedString(1276644140) Then
                    'Abota os titulos no form
                    grid.ColHeader(colIndex) = records.FieldName(headerIndex)
                    colIndex = CShort(colIndex + 1)
                End If
            Next
            'Define tamanho recordset
            If recordCount <= 0 Then
                'Retorno vazio
                'Libera mouse
                Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                'Libera redesenho
                grid.Visible = True
                ' A non-null recordset with zero rows still shows the headers built above.
                grid.AutoRedraw = True
            Else
                If isSilent = False Then
                    ' The popup is sized to the record count, and Update is called once per record
                    ' inside the loop.
                    Call AppSession.ProgressPopup.Show(recordCount, String.Empty, String.Empty, True, True)
                End If
                'Carrega o flex
                Do Until records.EOF = True
                    'Carrega os dados da consulta para serem lançados no grid
                    'Atualiza o progresso na tela
                    If isSilent = False Then
                        Call AppSession.ProgressPopup.Update(-1, String.Empty, False)
                    End If
                    'Adiciona nova linha
                    row = grid.AddRow
                    ' The column counter restarts on every row, so each row fills columns from 0
                    ' in the same field-to-column mapping.
                    colIndex = 0
                    'Adiciona
                    For valueIndex = firstCol To lastField - 1
                        'Vai fazendo contagem corrente para não dar erro quando tiver registro retornando
                        If formats(valueIndex) <> StringResources.GetCachedString(1276644140) Then
                            'Nao entra na funcao de formatação, para nao perder tempo
                            If UCase(formats(valueIndex)) = StringResources.GetCachedString(1276679695) Then
                                ' For this format tag, the raw value goes straight to the
                                ' decimal-to-hour conversion. Non-numeric text makes CDbl throw,
                                ' which ends Fill through the Catch block with False.
                                cellText = NORRARA.Validacoes.NaoNulo(records.Value(valueIndex), String.Empty, False)
                                If cellText <> String.Empty Then cellText = NORRARA.DataHora.ConvDecimalHora(CDbl(cellText), False, String.Empty, False)
                            Else
                                cellText = NORRARA.Validacoes.NaoNulo(records.Value(valueIndex), String.Empty, False)
                            End If
                            ' Empty text and four cached sentinel values are handled alike:
                            ' formats containing a certain marker show a formatted zero, and all
                            ' others leave the cell blank.
                            If cellText = String.Empty OrElse cellText = StringResources.GetCachedString(1276642705) OrElse cellText = StringResources.GetCachedString(1276837451) OrElse cellText = StringResources.GetCachedString(1276837461) OrElse cellText = StringResources.GetCachedString(1276837802) Then
                                If formats(valueIndex).Contains(StringResources.GetCachedString(1276837812)) Then
                                    cellText = NORRARA.Formatacao.Format(0, formats(valueIndex), False)
                                Else
                                    cellText = String.Empty
                                End If
                            Else
                                'Formata campo correntes
                                formatText = formats(valueIndex)
                                ' When CountStr's count of a resource string equals the format's
                                ' length, the format is replaced by a single copy of it. This
                                ' writes into formats, so later rows and the caller's own array
                                ' see the replaced value.
                                If Len(formatText) = NORRARA.Texto.CountStr(formatText, StringResources.GetCachedString(1276648305), StringComparison.CurrentCultureIgnoreCase, False) Then
                                    formats(valueIndex) = StringResources.GetCachedString(1276648305)
                                End If
                                ' This tag converts a numeric value to hour text through ValEx.
                                ' One cached sentinel is treated as empty first.
                                If LCase(Trim(formats(valueIndex))) = StringResources.GetCachedString(1276679707) Then
                                    cellText = NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx(If(cellText = StringResources.GetCachedString(1276679792), String.Empty, cellText), NORRARA.Numeros.TiposNumerosValEx.Padrao), False, String.Empty, False)
                                Else
                                    ' The default path removes every occurrence of one resource
                                    ' substring from the value, then applies FormatEx with the
                                    ' column's format and trims the result.
                                    cellText = Trim(NORRARA.Formatacao.FormatEx(Replace(If(cellText = StringResources.GetCachedString(1276679792), String.Empty, cellText), StringResources.GetCachedString(1276644135), String.Empty), formats(valueIndex), False, False, False, False))
                                End If
                            End If
                            'Carrega o registro na posição da linha inserida com coluna iterada
                            grid.TextMatrix(row, colIndex) = cellText
                            colIndex = CShort(colIndex + 1)
                        End If
                    Next
                    ' Advancing is required for EOF to become True; without it the loop would keep
                    ' adding rows.
                    records.MoveNext()
                Loop
            End If
            records = Nothing
            'Oculta a janela de Progresso
            If isSilent = False Then
                Call AppSession.ProgressPopup.Hide(True)
            End If
            'Define consulta ok
            If isSilent = False Then
                ownerForm = grid.FindForm
                Call FormStateHelpers.ApplyQueryStatusStyle(ownerForm, NORRARA.Visual.SituacaoConsultas.Consultada)
            End If
            'Libera mouse
            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            'Libera desenho no flexgrid
            grid.Visible = True
            'Reativa o redesenho
            grid.AutoRedraw = True
            ' Refresh, focus and ResumeLayout run only after AutoRedraw is back on; ResumeLayout
            ' balances the SuspendLayout called earlier.
            grid.Refresh()
            Call NORRARA.Visual.Forms.Foco(grid, True, True)
            grid.ResumeLayout()
        Catch ex As Exception
            ' Each cleanup step from the normal path is repeated here, so a failure at any point
            ' still hides the popup and leaves the grid visible, redrawing and with layout
            ' resumed.
            If isSilent = False Then
                Call AppSession.ProgressPopup.Hide(True)
            End If
            If querying Then
                Call FormStateHelpers.ApplyQueryStatusStyle(grid.FindForm, NORRARA.Visual.SituacaoConsultas.Consultada)
            End If
            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            grid.Visible = True
            grid.AutoRedraw = True
            grid.ResumeLayout()
            ' Errors are not rethrown; the False result tells the caller that Fill failed.
            Call NORRARA.Geral.ExibeErros(ex, String.Empty)
            Return False
        End Try
        Return True
    End Function

    'Define o alinhamento da coluna conforme o formato
    Private Sub SetColumnAlignment(ByVal columnIndex As Integer, ByVal cellText As String, ByVal formatText As String)
        ' Tests run in order and the first match wins: one marker gives left alignment, either of
        ' two markers gives right, and anything else is centered.
        If InStr(1, formatText, StringResources.GetCachedString(1276676439)) > 0 Then
            grid.ColAlign(columnIndex) = HorizontalAlignment.Left
        ElseIf InStr(1, formatText, StringResources.GetCachedString(1276649005)) > 0 Or InStr(1, formatText, StringResources.GetCachedString(1276648305)) > 0 Then
            grid.ColAlign(columnIndex) = HorizontalAlignment.Right
        ElseIf InStr(1, formatText, StringResources.GetCachedString(1276685616)) > 0 Or InStr(1, formatText, StringResources.GetCachedString(1276641573)) > 0 Then
            grid.ColAlign(columnIndex) = HorizontalAlignment.Center
        Else
            grid.ColAlign(columnIndex) = HorizontalAlignment.Center
        End If
    End Sub

    ''' <summary>
    ''' Returns the text last stored by SetCaption, or Nothing before the first call.
    ''' </summary>
    Public Function GetCaption() As String
        Return captionText
    End Function

    ''' <summary>
    ''' Only stores the text; nothing else in the class reads it except GetCaption.
    ''' </summary>
    Public Sub SetCaption(ByVal caption As String)
        captionText = caption
    End Sub
#End Region
#End Region

#End Region

End Class
