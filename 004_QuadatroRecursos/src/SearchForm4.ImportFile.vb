' Imports an electronic fiscal document from a text file into the form. The file is either the one
' named or one picked in a dialog. NfeGateway parses it into a late-bound object, and a chain of
' checks may stop the import with a message: sender, receiver, carrier, duplicate series and
' number, and item mapping. When items cannot be mapped, a text report of them can be written and
' opened instead of importing. Otherwise the form starts a new record, loads it by series and
' number, and fills receiver fields, the item grid, transport, totals, installments and
' authorization text. SqlText escapes every string placed in the database lookups, and the two
' small helpers at the end read a status code and compare an entry against the number typed in
' ValueTextBox.
Partial Public NotInheritable Class SearchForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each rejection shows a message and leaves before any control is changed, so the form is only
    ''' touched once every check has passed. When parsing yields no positive header number, the
    ''' parser's error text is shown only if it is non-empty; otherwise the method ends silently.
    ''' </summary>
    Public Sub ImportFile(ByVal fileName As String)
        Dim errorMessage As String = String.Empty
        Dim fileText As String = String.Empty
        Dim lookupValue As String = String.Empty
        Dim readInfo As String = String.Empty

        ' filePath starts as the given name and is the variable handed to the open dialog; every
        ' later read and setting uses filePath, not fileName.
        Dim filePath As String = fileName
        Dim currentCfop As String = String.Empty
        ' OrElse short-circuits, so the dialog only appears when fileName is empty. The settings
        ' key pair read here as a dialog argument is the same pair written by the next statement
        ' with the chosen file's folder.
        If fileName.Length > 0 OrElse NORRARA.Arquivos.DialogoAbrirArquivo(filePath, StringResources.GetCachedString(1277152379), AppSession.Session.Logger.Setting(StringResources.GetCachedString(1277152336), StringResources.GetCachedString(1277152672), False), StringResources.GetCachedString(1277152698)) Then
            AppSession.Session.Logger.Setting(StringResources.GetCachedString(1277152336), StringResources.GetCachedString(1277152672), NORRARA.Arquivos.RetornaNomePasta(filePath, True), True, False)
            lookupValue = String.Empty
            ' readInfo is passed to the file reader here and is reused further down to hold the
            ' upper-cased carrier name.
            fileText = NORRARA.Arquivos.LerArquivoTexto(filePath, True, Nothing, readInfo, True)
            Dim gateway As New NfeGateway(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276893536)), String.Empty, String.Empty, String.Empty, 4, 4)
            ' The result is typed Object, so every member used below (Header, Sender, Entries,
            ' Totals and so on) is resolved at run time, and a member the parser's result lacks
            ' fails only when that line runs. errorMessage is filled by FetchResult and is the
            ' only error source checked at the end.
            Dim import As Object = gateway.FetchResult(fileText, errorMessage, False, New InvoiceXmlReader.IndexedCallback(AddressOf FiscalNoteService.ReadTableInt), New InvoiceXmlReader.FieldCallback(AddressOf FiscalNoteService.ReadTableIntWithFallback))
            ' A positive header number is the sole success test; everything down to the final
            ' message runs only in this branch.
            If import.Header.Number > 0 Then
                Dim checkLots As Boolean = True
                Dim modelName As String = import.GetModelName()
                Dim docKind As String
                ' docKind only feeds the receiver and carrier messages below, together with the
                ' model name.
                If import.IsModel57() = True Then
                    docKind = StringResources.GetCachedString(1277152749)
                Else
                    docKind = StringResources.GetCachedString(1276954184)
                End If
                ' Only documents for which IsModel57 is False must carry a sender document with
                ' digits; for the other model an empty sender document still reaches the next
                ' comparison.
                If import.IsModel57() = False Then
                    If String.Compare(Trim(NORRARA.Formatacao.So_Numeros(import.Sender.Document)), String.Empty, False) = 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277152757), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If
                End If
                ' Both sides go through So_Numeros, so the sender document and the session value
                ' are compared in the same normalized form, and any difference stops the import.
                If String.Compare(NORRARA.Formatacao.So_Numeros(import.Sender.Document), NORRARA.Formatacao.So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439))), False) <> 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277152527), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If
                ' A receiver code of zero or less stops the import; the message embeds the
                ' receiver name, docKind and model name.
                If import.Receiver.Code <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277152599) & import.Receiver.Name & StringResources.GetCachedString(1277151969) & docKind & StringResources.GetCachedString(1276644595) & modelName & StringResources.GetCachedString(1277151993), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If
                ' The carrier is checked only when it has no code, has a non-blank name and a
                ' document that differs from the sender's. Example: a carrier whose document
                ' digits equal the sender's is never checked, whatever its name.
                If import.TransportInfo.CarrierCode <= 0 AndAlso String.Compare(Trim(import.TransportInfo.CarrierName), String.Empty, False) <> 0 AndAlso String.Compare(NORRARA.Formatacao.So_Numeros(import.TransportInfo.CarrierDocument), NORRARA.Formatacao.So_Numeros(import.Sender.Document), False) <> 0 Then
                    readInfo = UCase(Trim(import.TransportInfo.CarrierName))
                    ' An upper-cased, trimmed carrier name equal to either of the two fixed
                    ' strings is let through; any other name stops the import.
                    If readInfo <> StringResources.GetCachedString(1277151951) AndAlso readInfo <> StringResources.GetCachedString(1277151961) Then
                        ' The carrier document is added to the message only when it is non-blank.
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277151787) & import.TransportInfo.CarrierName & If(String.Compare(Trim(import.TransportInfo.CarrierDocument), String.Empty, False) = 0, String.Empty, StringResources.GetCachedString(1277151809) & import.TransportInfo.CarrierDocument) & StringResources.GetCachedString(1277151969) & docKind & StringResources.GetCachedString(1276644595) & modelName & StringResources.GetCachedString(1276641373), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If
                End If
                ' Series and number identify an already imported document; the series goes through
                ' SqlText because it is concatenated into the condition text.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & SqlText(import.Header.Series) & StringResources.GetCachedString(1276870915) & CStr(import.Header.Number), True, StringResources.GetCachedString(1276682617)) = True Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277151830), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If
                ' One report line is collected for every item that none of the three lookups below
                ' can map; a non-empty list triggers the report branch.
                Dim NaoImportar As New System.Collections.Generic.List(Of String)
                For i As Integer = 0 To import.ItemCount - 1
                    ' The first lookup keys on item number plus receiver code; Val then CStr turns
                    ' the code into plain numeric text before it is concatenated.
                    lookupValue = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276826823) & SqlText(import.Entries(i).Item.Number) & StringResources.GetCachedString(1276645067) & CStr(Val(import.Receiver.Code)), False))
                    If lookupValue = String.Empty Then
                        ' Two fallbacks follow in the same table under different condition
                        ' prefixes: the first reads a stored field as the mapped value, the second
                        ' accepts the item's own number as it is.
                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276826823) & SqlText(import.Entries(i).Item.Number) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = True Then
                            lookupValue = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276826823) & SqlText(import.Entries(i).Item.Number) & StringResources.GetCachedString(1276645316), False)
                        ElseIf AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(import.Entries(i).Item.Number) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = True Then
                            lookupValue = import.Entries(i).Item.Number
                        End If
                    End If
                    ' The item number is padded to 13 characters and the second field to 60, so
                    ' report columns line up; the full description is appended only when it is
                    ' non-blank.
                    If lookupValue = String.Empty Then NaoImportar.Add(NORRARA.Formatacao.ImpEsp(import.Entries(i).Item.Number, 13) & StringResources.GetCachedString(1277152209) & NORRARA.Formatacao.ImpEsp(import.Entries(i).Item.Ncm, 60) & StringResources.GetCachedString(1277152209) & import.Entries(i).Item.Name & If(String.Compare(Trim(import.Entries(i).Item.FullDescription), String.Empty, False) = 0, String.Empty, StringResources.GetCachedString(1277152223) & import.Entries(i).Item.FullDescription & StringResources.GetCachedString(1276644587)))
                Next
                If NaoImportar.Count > 0 Then
                    ' Only a True answer writes the report and ends the import. Any other answer
                    ' falls through and imports all items, with unmapped ones resolved by the grid
                    ' fallbacks below.
                    If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277152041) & CStr(NaoImportar.Count) & StringResources.GetCachedString(1277152060) & If(NaoImportar.Count <= 1, StringResources.GetCachedString(1276901580), StringResources.GetCachedString(1277152011)) & StringResources.GetCachedString(1277152016), MsgBoxStyle.OkOnly, String.Empty) = True Then
                        ' FreeFile gives an unused file number; lookupValue is reused from here on
                        ' to hold the temporary report path.
                        Dim arquivo As Short = CShort(FreeFile())
                        lookupValue = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1277151662), StringResources.GetCachedString(1276651383), False)
                        FileOpen(arquivo, lookupValue, OpenMode.Output)
                        PrintLine(arquivo, StringResources.GetCachedString(1277151668))
                        PrintLine(arquivo, StringResources.GetCachedString(1277151741) & import.Header.Series & StringResources.GetCachedString(1277151693) & CStr(import.Header.Number) & StringResources.GetCachedString(1276644207))
                        PrintLine(arquivo, StringResources.GetCachedString(1277151520) & import.Header.Authorization.AccessKey & StringResources.GetCachedString(1277151536) & import.GetModelName() & StringResources.GetCachedString(1276644207))
                        PrintLine(arquivo, StringResources.GetCachedString(1277151489) & import.Receiver.Name & StringResources.GetCachedString(1277151591) & import.Receiver.Document & StringResources.GetCachedString(1276644207))
                        ' Dash lines of 100 characters frame the column heading of the report.
                        PrintLine(arquivo, New String("-"c, 100))
                        PrintLine(arquivo, StringResources.GetCachedString(1277151604))
                        PrintLine(arquivo, New String("-"c, 100))
                        For i As Integer = 0 To NaoImportar.Count - 1
                            ' Each line is numbered from 1 through the fixed format mask, then
                            ' joined to the padded item text.
                            PrintLine(arquivo, NORRARA.Formatacao.FormatEx(CStr(i + 1), StringResources.GetCachedString(1277154968)) & StringResources.GetCachedString(1277152209) & NaoImportar(i))
                        Next
                        ' The file is closed before ExecutarCMD opens it, so the whole report has
                        ' been written when it is shown.
                        FileClose(arquivo)
                        Application.DoEvents()
                        NORRARA.Geral.ExecutarCMD(lookupValue)
                        ' The cursor and form state are restored before leaving, matching what the
                        ' normal path does after filling the grid.
                        NORRARA.Visual.Forms.Cursor()
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' From here the document is applied to the form.
                NaoImportar = Nothing
                ' A new record is started before series and number are typed, so LoadRecord begins
                ' from blank fields.
                OnNewRecordClick(NewButton, New System.EventArgs)
                SearchKeyTextBox.Text = import.Header.Series
                ValueTextBox.Text = CStr(import.Header.Number)
                LoadRecord()
                ' The two DoEvents calls let pending window messages from the record load run
                ' before the fields below are overwritten.
                Application.DoEvents()
                Application.DoEvents()
                NotesTextBox.Text = CStr(import.Receiver.Code)
                RegisterTextBox.Text = NORRARA.Enderecos.MontaEndereco(import.Receiver.Address.Street, import.Receiver.Address.Number, import.Receiver.Address.Complement, StringResources.GetCachedString(1276647805))
                ObservationTextBox.Text = import.Receiver.Address.District
                CityNameTextBox.Text = import.Receiver.Address.City
                StateTextBox.Text = import.Receiver.Address.State
                DocumentTextBox.Text = import.Receiver.Address.PostalCode
                ' Fields are copied as the code pairs them: the postal code goes to
                ' DocumentTextBox and the phone to PostalCodeTextBox.
                PostalCodeTextBox.Text = import.Receiver.Address.Phone
                ' PhoneTextBox.Tag keeps the processed country code and the visible text is the
                ' country name resolved from that Tag, so both must be set in this order.
                PhoneTextBox.Tag = NORRARA.Enderecos.ProcessaSiglaPais(import.Receiver.Address.Country)
                PhoneTextBox.Text = AppSession.Session.FieldValues.Countries().GetName(CStr(PhoneTextBox.Tag))
                CityTextBox.Text = import.Receiver.StateRegistration
                KeyTextBox.Text = import.Receiver.Document
                ReceiverNameTextBox.Text = import.Receiver.Name
                ActiveCheckBox.Checked = import.Receiver.IsActive
                DatePicker.Value = import.Header.IssueDate
                ' The discount percentage is computed once from gross products (products plus
                ' discount) and the discount, rounded to four decimals (3.333333 becomes 3.3333),
                ' and written to column 11 of every item row.
                Dim discountPercent As Double = System.Math.Round(NORRARA.Numeros.CalculaBasePercentual(import.Totals.ProductsTotal + import.Totals.Discount, import.Totals.Discount), 4)
                ' Redraw is suspended and the form disabled while rows are added; both are
                ' restored after the loop and the filter text.
                GridColumns.AutoRedraw = False
                Me.Enabled = False
                NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
                If import.ItemCount > 0 Then
                    ' currentCfop is seeded with the first item's CFOP, so no separator row is
                    ' written before the first item.
                    CfopTextBox.Text = import.Entries(0).Item.CFOP
                    currentCfop = import.Entries(0).Item.CFOP
                    Me.Enabled = False
                    NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
                    ' AllowEdit is held True while rows are filled through the cell-change handler
                    ' and set back to False afterwards.
                    AllowEdit = True
                    For i As Integer = 0 To import.ItemCount - 1
                        Dim row As Integer = GridColumns.AddRow
                        ' A change of CFOP inserts an extra row with 1 in column 1 and the new
                        ' CFOP in column 2 before the item row. Example: items with CFOPs A, A, B
                        ' give item, item, separator B, item.
                        If String.Compare(currentCfop, import.Entries(i).Item.CFOP, False) <> 0 Then
                            GridColumns.SetValue(row, 1, CShort(1))
                            ' Every SetValue on columns 1 and 2 is followed by OnItemCellChanged
                            ' with False, so the grid's per-cell logic runs as if the cell had
                            ' been edited.
                            OnItemCellChanged(row, 1, False)
                            GridColumns.SetValue(row, 2, import.Entries(i).Item.CFOP)
                            OnItemCellChanged(row, 2, False)
                            currentCfop = import.Entries(i).Item.CFOP
                            row = GridColumns.AddRow
                        End If
                        GridColumns.SetValue(row, 1, CShort(0))
                        OnItemCellChanged(row, 1, False)
                        ' Column 2 repeats the mapping order used in validation: receiver-specific
                        ' value, stored field, the item number itself. When none matches, one of
                        ' two fixed values is chosen by whether the item's ISS value exceeds 0.01.
                        lookupValue = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276826823) & SqlText(import.Entries(i).Item.Number) & StringResources.GetCachedString(1276645067) & CStr(Val(import.Receiver.Code)), False)
                        If String.Compare(Trim(lookupValue), String.Empty, False) <> 0 Then
                            GridColumns.SetValue(row, 2, lookupValue)
                        ElseIf AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276826823) & SqlText(import.Entries(i).Item.Number) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                            GridColumns.SetValue(row, 2, AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276826823) & SqlText(import.Entries(i).Item.Number) & StringResources.GetCachedString(1276645316), False))
                        ElseIf AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(import.Entries(i).Item.Number) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                            GridColumns.SetValue(row, 2, import.Entries(i).Item.Number)
                        ElseIf import.Entries(i).Tax.IssValue > 0.01 Then
                            GridColumns.SetValue(row, 2, StringResources.GetCachedString(1277117206))
                        Else
                            GridColumns.SetValue(row, 2, StringResources.GetCachedString(1277117186))
                        End If
                        OnItemCellChanged(row, 2, False)
                        GridColumns.SetValue(row, 4, import.Entries(i).Item.Ncm)
                        ' Names longer than three characters are replaced with the first element
                        ' returned by GetRelatedCodes, and the change is written back into the
                        ' parsed item before it goes to column 6.
                        If Len(import.Entries(i).Item.Name) > 3 Then
                            Dim relatedName As String = AccountingRules.GetRelatedCodes(import.Entries(i).Item.Name, String.Empty)(0)
                            If import.Entries(i).Item.Name <> relatedName Then import.Entries(i).Item.Name = relatedName
                        End If
                        GridColumns.SetValue(row, 6, import.Entries(i).Item.Name)
                        GridColumns.SetValue(row, 14, import.Entries(i).Item.Source)
                        GridColumns.SetValue(row, 8, import.Entries(i).Item.UnitValue)
                        GridColumns.SetValue(row, 7, import.Entries(i).Item.Quantity)
                        GridColumns.SetValue(row, 10, import.Entries(i).Item.Discount)
                        GridColumns.SetValue(row, 5, import.Entries(i).Item.FullDescription)
                        GridColumns.SetValue(row, 34, import.Entries(i).Tax.IpiValue)
                        GridColumns.SetValue(row, 35, import.Entries(i).Tax.IpiRate)
                        GridColumns.SetValue(row, 32, import.Entries(i).Tax.IpiSituation)
                        ' Column 19 joins origin and tax situation as text; column 20 takes the
                        ' description for the situation parsed with Val, so non-numeric text is
                        ' looked up as code 0.
                        GridColumns.SetValue(row, 19, CStr(import.Entries(i).Tax.Origin) & import.Entries(i).Tax.TaxSituation)
                        GridColumns.SetValue(row, 20, FiscalItemRules.GetCodeDescription(CType(CInt(Val(import.Entries(i).Tax.TaxSituation)), DocumentCode)))
                        GridColumns.SetValue(row, 22, import.Entries(i).Tax.IcmsValue)
                        GridColumns.SetValue(row, 25, import.Entries(i).Tax.IcmsReduction)
                        GridColumns.SetValue(row, 21, import.Entries(i).Tax.IcmsBase)
                        GridColumns.SetValue(row, 23, import.Entries(i).Tax.IcmsRate)
                        GridColumns.SetValue(row, 28, import.Entries(i).Tax.StBase)
                        GridColumns.SetValue(row, 29, import.Entries(i).Tax.StRate)
                        GridColumns.SetValue(row, 27, import.Entries(i).Tax.StValue)
                        GridColumns.SetValue(row, 26, import.Entries(i).Tax.StMargin)
                        GridColumns.SetValue(row, 42, import.Entries(i).Tax.PisValue)
                        GridColumns.SetValue(row, 40, import.Entries(i).Tax.PisRate)
                        GridColumns.SetValue(row, 46, import.Entries(i).Tax.CofinsValue)
                        GridColumns.SetValue(row, 44, import.Entries(i).Tax.CofinsRate)
                        GridColumns.SetValue(row, 37, import.Entries(i).Tax.IssRate)
                        GridColumns.SetValue(row, 39, import.Entries(i).Tax.IssValue)
                        GridColumns.SetValue(row, 11, discountPercent)
                        With import.Entries(i).Item
                            ' checkLots is always True here, so lots depend only on a non-empty
                            ' lot number and a positive lot quantity.
                            If checkLots = True AndAlso .LotNumber <> String.Empty AndAlso .LotQuantity > 0 Then
                                Dim requireLot As Boolean = (Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1277155047), StringResources.GetCachedString(1277155052))) = 1.0R)
                                Dim lotExists As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276753956), StringResources.GetCachedString(1276823411) & CStr(Val(.LotNumber)), True, StringResources.GetCachedString(1276682617))
                                ' The lot goes to column 17 unless the session setting equals 1
                                ' and no record exists for the lot number; Val strips the number
                                ' to its numeric value before the lookup.
                                If requireLot = False OrElse lotExists Then
                                    GridColumns.SetValue(row, 17, .LotNumber & StringResources.GetCachedString(1276841046) & CStr(.LotQuantity))
                                End If
                            End If
                        End With
                    Next i
                End If
                ' Each loop overwrites FilterTextBox, so it ends with the last product code, or
                ' with the last reference model when references exist, since that loop runs
                ' second.
                FilterTextBox.Text = String.Empty
                If import.Header.Products IsNot Nothing Then
                    If import.Header.Products.Length > 0 Then
                        For Each product As Object In import.Header.Products
                            FilterTextBox.Text = Trim(product.Code)
                        Next
                    End If
                End If
                If import.Extras.References IsNot Nothing Then
                    If import.Extras.References.Length > 0 Then
                        For Each reference As Object In import.Extras.References
                            FilterTextBox.Text = Trim(reference.Model)
                        Next
                    End If
                End If
                ' Editing, redraw, cursor and form state go back to normal before transport and
                ' totals are filled.
                AllowEdit = False
                GridColumns.AutoRedraw = True
                NORRARA.Visual.Forms.Cursor()
                Me.Enabled = True
                VisualCheckBox2.Checked = False
                VisualTextBox1.Text = CStr(import.TransportInfo.CarrierCode)
                StandardTextBox7.Text = import.TransportInfo.CarrierName
                StandardTextBox6.Text = import.TransportInfo.CarrierRegistration
                StandardTextBox5.Text = import.TransportInfo.CarrierAddress
                StandardTextBox4.Text = import.TransportInfo.CarrierDistrict
                TransportTextBox1.Text = import.TransportInfo.CarrierState
                CarrierDocumentTextBox.Text = import.TransportInfo.CarrierDocument
                TransportTextBox2.Text = import.TransportInfo.VehiclePlate
                StandardTextBox1.Text = import.TransportInfo.CarrierCity
                VisualTextBox8.Text = import.TransportInfo.Species
                TransportTextBox3.Text = import.TransportInfo.Brand
                VisualTextBox6.Text = CStr(import.TransportInfo.Volumes)
                TransportTextBox4.Text = import.TransportInfo.Numbering
                ' The freight mode is matched against the combo items as text; the returned index
                ' is assigned directly.
                ComboPeriod.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(ComboPeriod, CStr(import.TransportInfo.FreightMode), True)
                VisualTextBox4.Text = CStr(import.TransportInfo.GrossWeight)
                VisualTextBox5.Text = CStr(import.TransportInfo.NetWeight)
                VisualTextBox12.Text = CStr(import.Totals.Freight)
                VisualTextBox13.Text = CStr(import.Totals.Insurance)
                OtherCostsTextBox.Text = CStr(import.Totals.OtherCosts)
                VisualTextBox15.Text = CStr(import.Totals.IpiTotals.Value)
                VisualTextBox10.Text = CStr(import.Totals.IcmsTotals.BaseAmount)
                IcmsTaxTextBox.Text = CStr(import.Totals.IcmsTotals.TaxAmount)
                VisualTextBox11.Text = CStr(import.Totals.IcmsTotals.StAmount)
                VisualTextBox17.Text = CStr(import.Totals.TaxTotals.CofinsAmount)
                VisualTextBox19.Text = CStr(import.Totals.TaxTotals.ServicesAmount)
                VisualTextBox16.Text = CStr(import.Totals.TaxTotals.PisAmount)
                VisualTextBox18.Text = CStr(import.Totals.TaxTotals.IssAmount)
                ' The items amount from the tax totals is preferred; when it is zero or less, the
                ' products total is shown instead.
                If import.Totals.TaxTotals.ItemsAmount > 0 Then
                    VisualTextBox22.Text = CStr(import.Totals.TaxTotals.ItemsAmount)
                Else
                    VisualTextBox22.Text = CStr(import.Totals.ProductsTotal)
                End If
                VisualTextBox9.Text = String.Empty
                VisualTextBox20.Text = CStr(import.Totals.InvoiceTotal)
                InvoiceNumberTextBox.Text = import.PaymentSummary.Invoice.Number
                PageSizeTextBox.Text = CStr(import.PaymentSummary.Invoice.Amount)
                PageSizeCombo.SelectedIndex = 0
                ' Setting index 0 and calling the shown handler directly runs that handler's logic
                ' before installments are filled.
                OnPanelShown(PageSizeCombo, New EventArgs)
                SearchTextBox.Text = String.Empty
                ' The installment count is selected in SortCombo and the refresh handler is
                ' called. The loop below writes rows 0 to count-1 by index, so ResultGrid must
                ' hold that many rows after the refresh.
                SortCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(SortCombo, CStr(import.PaymentSummary.InstallmentCount), True)
                OnGridRefresh(SortCombo, New EventArgs)
                Application.DoEvents()
                If import.PaymentSummary.InstallmentCount > 0 Then
                    For i As Integer = 0 To import.PaymentSummary.InstallmentCount - 1
                        Dim installmentRow As Integer = i
                        ResultGrid.SetValue(installmentRow, 0, import.PaymentSummary.Installments(i).DueDate)
                        ' Each installment write is followed by OnCellValueChanged with False, as
                        ' for the item grid.
                        OnCellValueChanged(installmentRow, 0, False)
                        ResultGrid.SetValue(installmentRow, 3, import.PaymentSummary.Installments(i).Amount)
                        OnCellValueChanged(installmentRow, 3, False)
                        ' When the invoice number and the installment number are both non-blank
                        ' and the installment number does not contain the invoice number, column 4
                        ' gets the invoice number, a separator and the installment number as an
                        ' integer. Example: invoice 123 and installment 002 give 123, the
                        ' separator and 2.
                        If Not String.IsNullOrWhiteSpace(import.PaymentSummary.Invoice.Number) AndAlso Not String.IsNullOrWhiteSpace(import.PaymentSummary.Installments(i).Number) Then
                            If NORRARA.Texto.FindStr(import.PaymentSummary.Installments(i).Number, import.PaymentSummary.Invoice.Number) = False Then
                                Dim numberValue As Int64 = NORRARA.Numeros.ValBigInt(import.PaymentSummary.Installments(i).Number)
                                ResultGrid.SetValue(installmentRow, 4, import.PaymentSummary.Invoice.Number & StringResources.GetCachedString(1276641573) & CStr(numberValue))
                            Else
                                ResultGrid.SetValue(installmentRow, 4, import.PaymentSummary.Installments(i).Number)
                            End If
                        Else
                            ResultGrid.SetValue(installmentRow, 4, import.PaymentSummary.Installments(i).Number)
                        End If
                    Next
                End If
                NameTextBox.Text = import.Header.Authorization.Reference
                ' Protocol and received date each contribute a bracketed part only when non-blank;
                ' the authorization message is always appended last.
                CodeTextBox.Text = If(String.Compare(Trim(import.Header.Authorization.Protocolo), String.Empty, False) = 0, String.Empty, StringResources.GetCachedString(1277155017) & import.Header.Authorization.Protocolo & StringResources.GetCachedString(1276644135)) & If(String.Compare(Trim(import.Header.Authorization.ReceivedDate), String.Empty, False) = 0, String.Empty, StringResources.GetCachedString(1277154862) & NORRARA.Formatacao.Formata_Data(import.Header.Authorization.ReceivedDate) & StringResources.GetCachedString(1276644135)) & import.Header.Authorization.Message
                ' The information message is the only signal that the import finished.
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277154826), MsgBoxStyle.Information, String.Empty)
            ElseIf String.Compare(errorMessage, String.Empty, False) <> 0 Then
                NORRARA.Geral.ExibeErros(errorMessage)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal: d'agua becomes
    ''' d''agua. Nothing is returned as Nothing.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Reads a status code and text from AccountingRules and writes both into LabelSeparator. A
    ''' code of zero or less is shown as 99, and an empty text is replaced by a fixed default.
    ''' </summary>
    Private Sub RefreshStatusLabel()
        Dim statusText As String = String.Empty
        ' statusText is handed to ReadStatusCode and checked for emptiness afterwards, so the call
        ' can supply the text along with the code.
        Dim statusCode As Integer = CInt(AccountingRules.ReadStatusCode(statusText))
        If statusCode <= 0 Then statusCode = 99
        If String.Compare(statusText, String.Empty, False) = 0 Then statusText = StringResources.GetCachedString(1277155322)
        LabelSeparator.Text = StringResources.GetCachedString(1277155283) & CStr(statusCode) & StringResources.GetCachedString(1277155105) & statusText
    End Sub

    ''' <summary>
    ''' Compares the entry's quantity with the integer value of ValueTextBox, which ImportFile fills
    ''' with the document number. Val gives 0 for non-numeric text, so an empty box returns True
    ''' only for negative quantities.
    ''' </summary>
    Private Function IsRowBeforeLimit(ByVal entry As EntryRecord) As Boolean
        Return entry.EntryQuantity < CInt(Val(ValueTextBox.Text))
    End Function
End Class
