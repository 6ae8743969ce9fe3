' Fills a selection form's grid with a tree of records fetched by repeated SQL queries, and
' handles two link actions that act on LinkNameText. FillSelectionGrid calls itself for every row
' it reads, so rows appear depth-first under the shared frmSelecionar grid.
Imports NORRARA.Visual
Imports NORRARA.Visual.Telas
Imports NORRARA.Dados
Imports NORRARA

Partial Public NotInheritable Class ClientRecordForm
    Inherits System.Windows.Forms.Form

    Private Sub OnLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the lookup dialog tied to LinkNameText, titled with the same cached string that
        ' OnSelectLinkClicked uses.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.LinkNameText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Upload, String.Empty)
    End Sub
    Sub OnSelectLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        ' The name is copied only when ShowOrActivateForm returns True, so a failed open leaves
        ' the editor's NameText unchanged.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Nada, DialogResult.None) Then
            My.Forms.RecordEditorForm5.NameText.Text = LinkNameText.Text
        End If


    End Sub
    Private Sub FillSelectionGrid(ByRef itemsel As frmSelecionar, nome As String, VENDA As Double)
        Dim RECORDSET As Recordset = Nothing
        Dim GRID As NORRARA.Visual.FlexGrid
        Dim linha As Integer
        ' An empty or Nothing name ends the recursion without querying.
        If Not String.IsNullOrEmpty(nome) Then
            ' Single quotes in the name are doubled so they stay inside the SQL literal, while
            ' VENDA is appended unchanged.
            Dim sSql As String = StringResources.GetCachedString(1275734703) & VENDA & StringResources.GetCachedString(1275734561) & nome.Replace("'", "''") & StringResources.GetCachedString(1275734973)
            ' Rows are read only when TBExecutaSql reports a positive count.
            If AppSession.GetDatabase().TBExecutaSql(sSql, RECORDSET, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not RECORDSET.EOF
                    GRID = itemsel.GridSelecao
                    linha = GRID.AddRow()
                    GRID.TextMatrix(linha, 1) = RECORDSET.Value(StringResources.GetCachedString(1276843739))
                    GRID.TextMatrix(linha, 2) = RECORDSET.Value(StringResources.GetCachedString(1276650351))
                    GRID.TextMatrix(linha, 3) = RECORDSET.Value(StringResources.GetCachedString(1276843879))
                    GRID.TextMatrix(linha, 4) = NORRARA.Numeros.Moeda(RECORDSET.Value(StringResources.GetCachedString(1276847112)))
                    GRID.TextMatrix(linha, 5) = If(RECORDSET.ValueInteger(StringResources.GetCachedString(1276639102)) = 1, StringResources.GetCachedString(1275735018), String.Empty)
                    GRID = Nothing
                    ' Each row starts a nested fill with its own name and currency-formatted
                    ' price, so its children are appended right after it. Each call has its own
                    ' local RECORDSET, so the outer loop's position is kept.
                    FillSelectionGrid(itemsel, RECORDSET.Value(StringResources.GetCachedString(1276843739)), NORRARA.Numeros.Moeda(RECORDSET.Value(StringResources.GetCachedString(1276847112))))
                    RECORDSET.MoveNext()
                Loop

            End If
            RECORDSET = Nothing
        End If
    End Sub


End Class
