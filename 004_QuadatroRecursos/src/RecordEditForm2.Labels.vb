' Prints labels for the record being edited, on the text printer chosen through ReportHelper.
' PrintLabels prints a number of dated address labels built from session fields and the form's
' text boxes. LoadRecords works in one of three modes: items ticked by the user, every item linked
' to the number in NeighborhoodTextBox, or a typed number of copies of the whole record. It
' gathers those choices into a Hashtable and passes it to Printer2.PrintTableRows. Both printing
' methods stop first if no text printer can be selected, and both set up the printer from the same
' ReportHelper settings.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Visual

Partial Public NotInheritable Class RecordEditForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only refreshes the layout for the current mode and prints nothing.
    ''' </summary>
    Private Sub OnSearchClick(ByVal sender As Object, ByVal e As EventArgs)
        ApplyModeLayout()
    End Sub

    Private Sub PrintLabels()
        If ReportHelper.SelectTextPrinter() = False Then
            Geral.MsgBox(StringResources.GetCachedString(1277008085), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim printer As Printer2
        Dim qtdCopias As Integer
        Dim i As Integer
        Dim Digitado As String = String.Empty

        ' The input is limited to two characters, so at most 99 can be typed; cancelling the
        ' prompt skips printing entirely.
        If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1277007873), StringResources.GetCachedString(1277007977), Digitado, 2, TiposDados.Inteiro, False, String.Empty) = True Then
            ' Val reads the leading digits and gives 0 for non-numeric text, so an empty entry
            ' fails the range check below.
            qtdCopias = CInt(Val(Digitado))
            If qtdCopias > 0 AndAlso qtdCopias <= 99 Then
                ' Counts from 1 to 29 print straight away; 30 to 99 need the user to confirm the
                ' number first.
                If qtdCopias < 30 OrElse Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277008296) & CStr(qtdCopias) & StringResources.GetCachedString(1277008271), MsgBoxStyle.DefaultButton2, String.Empty) = True Then
                    printer = New Printer2()
                    ' Each printer setting comes from a ReportHelper getter, and the port comes
                    ' from the session's default printer; LoadRecords repeats this exact setup.
                    printer.SetAutoFeed(ReportHelper.IsCompactPrint())
                    printer.SetPrintSpeed(ReportHelper.GetPageLines())
                    printer.SetDarknessLevel(ReportHelper.GetLeftMargin())
                    printer.SetModel(ReportHelper.GetRightMargin())
                    printer.SetInterfaceFromName(AppSession.DefaultPrinter.Port, ReportHelper.GetPrinterModel())

                    For i = 1 To qtdCopias
                        ' Each pass prints one label: session field values with a CNPJ formatted
                        ' by Formatacao, then the search text and the numeric value of NameTextBox
                        ' (for example "0042" becomes 42).
                        printer.PrintDatedAddress(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276644595) & Formatacao.Formata_CNPJ(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439))), SearchTextBox.Text & StringResources.GetCachedString(1276645193) & CStr(Val(NameTextBox.Text)) & StringResources.GetCachedString(1276644587))
                    Next

                    printer = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' selectItems takes priority over byTable. When neither selection nor a valid table number
    ''' applies, the method falls back to asking for a copy count.
    ''' </summary>
    Private Sub LoadRecords(ByVal byTable As Boolean, ByVal layout As Integer, ByVal selectItems As Boolean)
        If ReportHelper.SelectTextPrinter() = False Then
            Geral.MsgBox(StringResources.GetCachedString(1277008085), MsgBoxStyle.Exclamation, String.Empty)
        Else
            Dim frmSelecionar As Telas.frmSelecionar
            Dim qtdCopias As Integer
            Dim itemsRs As Recordset
            ' The record number is taken from NameTextBox. Table mode replaces it with the number
            ' looked up from the table.
            Dim recordNumber As Integer = CInt(Val(NameTextBox.Text))
            qtdCopias = 1
            Dim hDados As Hashtable = Nothing
            Dim i As Integer
            Dim ind As Integer
            Dim rs As Recordset
            Dim errorMessage As String

            If selectItems = True Then
                'Ask which items should be printed.
                hDados = New Hashtable()
                ' Selection mode always prints as a non-table job, so the table suffix never
                ' appears in the confirmation text.
                byTable = False
                rs = Nothing

                If recordNumber <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277008285), MsgBoxStyle.Exclamation, String.Empty)
                    NameTextBox.Select()
                    Exit Sub
                End If

                frmSelecionar = New Telas.frmSelecionar()

                frmSelecionar.GridSelecao.ClearRows()
                frmSelecionar.GridSelecao.ClearCols()
                frmSelecionar.GridSelecao.SetCol(StringResources.GetCachedString(1277008321), String.Empty, TiposDados.LogicoX, False, 0, False, Nothing, False)
                frmSelecionar.GridSelecao.SetCol(StringResources.GetCachedString(1276909779), StringResources.GetCachedString(1276848256), TiposDados.NumericoN, False, 0, False, Nothing, False)
                frmSelecionar.GridSelecao.AllowInsertRemoveRows = True
                frmSelecionar.ConfiguraForm(StringResources.GetCachedString(1277008333), StringResources.GetCachedString(1277008129), False, False)
                ' The dialog makes the user tick at least one row before confirming.
                frmSelecionar.ObrigarSelecionarUmItem = True

                errorMessage = String.Empty
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277011691) & CStr(recordNumber) & StringResources.GetCachedString(1277011498), rs, errorMessage, True, String.Empty, False) > 0 Then
                    frmSelecionar.GridSelecao.AutoRedraw = False
                    frmSelecionar.GridSelecao.IsReady = False
                    Do While Not rs.EOF
                        ' Every row fetched for the record starts ticked, with the item text in
                        ' column 1.
                        frmSelecionar.GridSelecao.SetRow(New Object() {True, rs.ValueStr(StringResources.GetCachedString(1277011479))})
                        rs.MoveNext()
                    Loop
                    frmSelecionar.GridSelecao.AutoRedraw = True
                    frmSelecionar.GridSelecao.IsReady = True
                End If
                rs = Nothing

                frmSelecionar.ShowDialog(Me)

                i = 0
                If frmSelecionar.Ok = True Then
                    For ind = 0 To frmSelecionar.GridSelecao.Rows - 1
                        If frmSelecionar.GridSelecao.CellChecked(ind, 0) = True Then
                            ' Ticked rows are stored under consecutive integer keys starting at 0.
                            ' For example, if rows 0 and 2 are ticked, they are stored under keys
                            ' 0 and 1, and the count becomes 2.
                            hDados.Item(i) = frmSelecionar.GridSelecao.TextMatrix(ind, 1)
                            i += 1
                        End If
                    Next

                    ' The count goes under a separate string key so that the printer can tell how
                    ' many numbered entries to read.
                    hDados.Item(StringResources.GetCachedString(1277011557)) = i
                End If
                frmSelecionar.Close()
                frmSelecionar.Dispose()
                frmSelecionar = Nothing

                ' Cancelling the dialog, or ticking nothing, leaves i at 0 and nothing is printed.
                If i <= 0 Then Exit Sub

            ElseIf byTable = True AndAlso Val(NeighborhoodTextBox.Text) > 0 Then
                hDados = New Hashtable()
                ' Reads the record number linked to the table number in NeighborhoodTextBox; if
                ' the read gives nothing numeric, the number becomes 0 and the check below stops
                ' the job.
                recordNumber = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276893498), StringResources.GetCachedString(1276647189), StringResources.GetCachedString(1277011569) & CStr(Val(NeighborhoodTextBox.Text)), False)))
                itemsRs = Nothing

                errorMessage = String.Empty
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277011523) & CStr(Val(NeighborhoodTextBox.Text)), itemsRs, errorMessage, True, String.Empty, False) > 0 Then
                    Do While Not itemsRs.EOF
                        ' Items are keyed by their recordset position, and their total is stored
                        ' under the count key.
                        hDados.Item(itemsRs.AbsolutePosition) = itemsRs.ValueStr(StringResources.GetCachedString(1277011815))
                        itemsRs.MoveNext()
                    Loop
                    hDados.Item(StringResources.GetCachedString(1277011557)) = itemsRs.RecordCount
                    qtdCopias = 1
                End If

                ' itemsRs stays Nothing when the query returns no rows, so this one check covers a
                ' failed lookup, a failed query and an empty result.
                If recordNumber <= 0 OrElse itemsRs Is Nothing OrElse itemsRs.RecordCount <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277011831), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If
                itemsRs = Nothing
            Else
                If recordNumber <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277008285), MsgBoxStyle.Exclamation, String.Empty)
                    NameTextBox.Select()
                    Exit Sub
                End If

                byTable = False
                ' The prompt starts at 1 and repeats until a value from 1 to 200 is entered;
                ' cancelling ends the method.
                Dim Digitado As String = CStr(qtdCopias)
                Do
                    If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1277011802), StringResources.GetCachedString(1277011132), Digitado, 3, TiposDados.Inteiro, False, String.Empty) = False Then
                        Exit Sub
                    End If
                    qtdCopias = CInt(Val(Digitado))
                Loop While qtdCopias <= 0 OrElse qtdCopias > 200
            End If

            ' Only the copy-count mode can raise qtdCopias above 1, so the other two modes never
            ' show this message. A count above 1 prints only if the message call returns True.
            If qtdCopias <= 1 OrElse Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277011198) & CStr(qtdCopias) & StringResources.GetCachedString(1277011159) & CStr(recordNumber) & If(byTable, StringResources.GetCachedString(1277010993), String.Empty) & StringResources.GetCachedString(1276653428), MsgBoxStyle.OkOnly, String.Empty) = True Then
                Dim printer As New Printer2()
                printer.SetAutoFeed(ReportHelper.IsCompactPrint())
                printer.SetPrintSpeed(ReportHelper.GetPageLines())
                printer.SetDarknessLevel(ReportHelper.GetLeftMargin())
                printer.SetModel(ReportHelper.GetRightMargin())
                printer.SetInterfaceFromName(AppSession.DefaultPrinter.Port, ReportHelper.GetPrinterModel())
                ' hDados stays Nothing in copy-count mode; in the other modes it carries the item
                ' texts and their count.
                printer.PrintTableRows(recordNumber, String.Empty, qtdCopias, layout, hDados)
            End If
        End If
    End Sub

End Class
