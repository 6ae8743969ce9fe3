' Shows a grid of records loaded from the application database, with a right-click menu and
' double-click that open other forms pre-filled from the chosen row. On load, the form builds the
' grid's menu and columns once through Initialize, then runs the search handler directly so rows
' appear at once. The search rewrites column 0 of every row into one of two cached texts, and both
' the menu and double-click handlers read that column back to decide which form to open. The
' database object is taken from AppSession, used by the grid and handed back afterwards.
Imports NORRARA
Imports NORRARA.Visual

Partial Public NotInheritable Class GridForm

    Private Sub GridForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276945963), 0)

        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        ' The footer joins a cached label with today's date formatted by CDataBrasil.
        FooterLabel.Text = StringResources.GetCachedString(1276463397) & Formatacao.CDataBrasil(Today, False, StringResources.GetCachedString(1276649005))

        Initialize()
        ' Passing Nothing for both arguments works because the handler never reads sender or e.
        SearchButton_Click(Nothing, Nothing)
    End Sub

    Private Sub GridForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        ' Disposing here means My.Forms creates a fresh instance the next time this form is
        ' requested.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Guards Initialize so menus and columns are added only on the first call unless a reset is
    ''' requested.
    ''' </summary>
    Private isInitialized As Boolean

    Public Sub Initialize(Optional ByVal bReset As Boolean = False)

        If bReset OrElse Not isInitialized Then

            ' The grid is marked not ready while menus and columns are being defined and ready
            ' again once setup ends.
            ResultGrid.IsReady = False

            ResultGrid.AllowMenus = True
            ResultGrid.AddMenuSep()
            ' The second argument of each AddMenu is the same cached key that ResultGrid_MenuClick
            ' compares the lowercased, trimmed menu text against.
            ResultGrid.AddMenu(StringResources.GetCachedString(1277157819), StringResources.GetCachedString(1276463361), String.Empty)
            ResultGrid.AddMenu(StringResources.GetCachedString(1277157865), StringResources.GetCachedString(1276463380), String.Empty)
            ResultGrid.AddMenuSep()
            ResultGrid.AddMenu(StringResources.GetCachedString(1276463460), StringResources.GetCachedString(1276463424), String.Empty)
            ResultGrid.AddMenu(StringResources.GetCachedString(1276463444), StringResources.GetCachedString(1276466868), String.Empty)

            ResultGrid.SetCol(StringResources.GetCachedString(1276466821), StringResources.GetCachedString(1277048789), TiposDados.Texto, True, 0, False, Nothing, False)
            ResultGrid.SetCol(StringResources.GetCachedString(1276466847), String.Empty, TiposDados.Numerica, True, 0, False, Nothing, False)

            ResultGrid.SetCol(StringResources.GetCachedString(1277094089), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)

            ResultGrid.SetCol(StringResources.GetCachedString(1276466927), StringResources.GetCachedString(1276643175), TiposDados.Texto, True, 0, False, Nothing, False)

            ' Two text columns use the same format: 80 '@' characters followed by one cached
            ' suffix.
            ResultGrid.SetCol(StringResources.GetCachedString(1276685264), $"{New String("@"c, 80)}{StringResources.GetCachedString(1276641638)}", TiposDados.Texto, True, 0, False, Nothing, False)


            ResultGrid.SetCol(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276834912), TiposDados.Texto, True, 0, False, Nothing, False)

            ResultGrid.SetCol(StringResources.GetCachedString(1276819533), $"{New String("@"c, 80)}{StringResources.GetCachedString(1276641638)}", TiposDados.Texto, True, 0, False, Nothing, False)

            ResultGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), TiposDados.Texto, True, 0, False, Nothing, False)

            ' Both currency columns share a format built from a cached prefix plus
            ' BuildPaddedUnitText(False, True).
            ResultGrid.SetCol(StringResources.GetCachedString(1276847112), $"{StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True)}", TiposDados.Moeda, True, 0, False, Nothing, False)

            ResultGrid.SetCol(StringResources.GetCachedString(1276466937), $"{StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True)}", TiposDados.Moeda, True, 0, False, Nothing, False)

            ResultGrid.AllowInsertRemoveRows = False

            ResultGrid.IsReady = True
            isInitialized = True
        End If
    End Sub

    Private Sub ResultGrid_MenuClick(linha As Integer, coluna As Integer, texto As String) Handles ResultGrid.MenuClick

        ' A negative row index leaves bAtivo False, so the branches that copy row values are
        ' skipped.
        Dim bAtivo As Boolean = False
        If (linha >= 0) Then
            bAtivo = ResultGrid.TextMatrix(linha, 0).ToLower.Contains(StringResources.GetCachedString(1276466893))
        End If

        Select Case LCase(Trim(texto))

            Case StringResources.GetCachedString(1276463361)
                ' Row values are copied into SearchForm4 only when the form was shown and bAtivo
                ' is False.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                    If (Not bAtivo AndAlso linha >= 0) Then
                        My.Forms.SearchForm4.SearchKeyTextBox.Text = ResultGrid.TextMatrix(linha, 2)
                        My.Forms.SearchForm4.ValueTextBox.Text = ResultGrid.TextMatrix(linha, 1)
                        My.Forms.SearchForm4.LoadRecord()
                    End If
                End If

            Case StringResources.GetCachedString(1276463380)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                    If (bAtivo AndAlso linha >= 0) Then
                        ' Val keeps only the leading number, so "12abc" becomes 12 and non-numeric
                        ' text becomes 0 before it is written back as a string.
                        My.Forms.ItemSelectionForm.GetVisualTextBox01.Text = CStr(Val(ResultGrid.TextMatrix(linha, 4)))
                        My.Forms.ItemSelectionForm.GetVisualTextBox04.Text = ResultGrid.TextMatrix(linha, 2)
                        My.Forms.ItemSelectionForm.GetVisualTextBox05.Text = ResultGrid.TextMatrix(linha, 1)
                        My.Forms.ItemSelectionForm.LoadRecord()
                    End If
                End If

            Case StringResources.GetCachedString(1276463424)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ReportForm, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Report, System.Windows.Forms.DialogResult.None) Then
                    If (linha >= 0) Then
                        ' Each report branch selects a fixed combo index, but only when a row was
                        ' under the click.
                        My.Forms.ReportForm.ReportComboBox.SelectedIndex = 28
                    End If
                End If

            Case StringResources.GetCachedString(1276466868)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.CarReportForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Report, System.Windows.Forms.DialogResult.None) Then
                    If (linha >= 0) Then
                        My.Forms.CarReportForm.PeriodComboBox.SelectedIndex = 11
                    End If
                End If

        End Select

    End Sub

    Private Sub SearchButton_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' The database is read from AppSession, filled into the grid by AddSql, then stored back
        ' with SetDatabase.
        ResultGrid.AddSql(database, StringResources.GetCachedString(1276466723), False, True, False)
        AppSession.SetDatabase(database)

        For x As Integer = 0 To ResultGrid.Rows - 1

            ' Val returns 1 only for text starting with 1, so "1" takes the first text while "0",
            ' empty or other text takes the second.
            If Val(ResultGrid.TextMatrix(x, 0)) = 1 Then
                ResultGrid.TextMatrix(x, 0) = StringResources.GetCachedString(1276467057)
            Else
                ResultGrid.TextMatrix(x, 0) = StringResources.GetCachedString(1276467015)
            End If

        Next

    End Sub

    Private Sub ResultGrid_DblClick(linha As Integer, coluna As Integer) Handles ResultGrid.DblClick
        ' Unlike the menu handler, this one passes linha straight to TextMatrix. A bAtivo row is
        ' routed to the ItemSelectionForm action and any other row to the SearchForm4 action,
        ' reusing ResultGrid_MenuClick.
        Dim bAtivo As Boolean = ResultGrid.TextMatrix(linha, 0).ToLower.Contains(StringResources.GetCachedString(1276466893))
        ResultGrid_MenuClick(linha, coluna, If(bAtivo, StringResources.GetCachedString(1276463380), StringResources.GetCachedString(1276463361)))
    End Sub

End Class
