' Appends a chosen number of copies of the results grid's current row, copying each column's text,
' with redraw suspended and a wait cursor shown while it runs.
Partial Public NotInheritable Class SelectionForm
    Inherits System.Windows.Forms.Form

    Private Sub CopyCurrentRowMultiple(ByVal copies As Integer)
        ' A count of zero or less does nothing; a count of 3 adds three rows.
        If copies > 0 Then
            Dim colIndex, newRow As Integer
            Dim currentRow As Integer = GetResultsGrid().Row
            ' A negative row means no row is selected, so the cursor and redraw state are left
            ' untouched.
            If currentRow >= 0 Then
                Dim copyIndex As Integer
                NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
                GetResultsGrid().AutoRedraw = False
                For copyIndex = 1 To copies
                    newRow = GetResultsGrid().AddRow()
                    For colIndex = 0 To GetResultsGrid().Cols - 1
                        GetResultsGrid().SetValue(newRow, colIndex, GetResultsGrid().TextMatrix(currentRow, colIndex))
                    Next
                    ' For one edition only, columns 25, 27 and 28 are cleared in each copy after
                    ' the full-row copy.
                    If AppSession.Session.FeatureFlags.GetEdition() = CType(6, NORRARA.Licencas.Lorrania.EdicoesQuadatro) Then
                        GetResultsGrid().SetValue(newRow, 25, String.Empty)
                        GetResultsGrid().SetValue(newRow, 27, String.Empty)
                        GetResultsGrid().SetValue(newRow, 28, String.Empty)
                    End If
                Next
                ' The selection goes back to the source row before redraw is turned back on.
                GetResultsGrid().Row = currentRow
                GetResultsGrid().Col = 0
                GetResultsGrid().AutoRedraw = True
                NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            End If
        End If
    End Sub

End Class
