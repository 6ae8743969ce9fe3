' Builds fixed-layout text reports for one order, identified by the integer PedVnd, and returns
' each as a single string. Each builder runs one database statement keyed by the order number and
' loads the order's principal address through the session's address service. It then concatenates
' labeled, mask-formatted fields in rows separated by 134-dash rules. Labels, masks, column names
' and the statement prefix all come from StringResources by numeric key. The constructor must run
' first because _printer supplies the escape sequences prepended when compact output is requested.
' Any failure is passed to ExibeErros and yields an empty string.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Formatacao
Imports NORRARA.Impressao

Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' Set once in the constructor and read only when a builder is called with Compactado = True,
    ''' to prepend its LinhaNormal and Compactado sequences.
    ''' </summary>
    Dim _printer As TextPrinterEsc

    ''' <summary>
    ''' Loads the default text-print configuration for the session's default printer device name, so
    ''' the escape codes used later match that printer rather than any printer chosen per call.
    ''' </summary>
    Public Sub New()
        _printer = New TextPrinterEsc(ReportHelper.LoadTextPrintDefault(AppSession.DefaultPrinter.DeviceName, True))
    End Sub

    ''' <summary>
    ''' Returns String.Empty both when the statement finds no rows and when any exception occurs, so
    ''' a caller cannot tell the two cases apart from the result alone.
    ''' </summary>
    Public Function BuildOrderReport(PedVnd As Integer, Compactado As Boolean, ModoTXT As Boolean) As String
        Try
            Dim Rst As Recordset = Nothing
            Dim BdZ As BaseDadosX = AppSession.GetDatabase()
            Dim Endereco As NORRARA.Enderecos.DadosEndereco

            ' The statement text is a cached prefix with the order number appended directly, so
            ' the prefix must end where the numeric key belongs; for example, with PedVnd = 512,
            ' "512" is appended verbatim.
            Dim STxt As String = StringResources.GetCachedString(1276837762) & PedVnd

            Dim Imp As String

            ' Rst starts as Nothing and is read from below, so this call is relied on to fill it;
            ' a row count of zero or less ends the method before any field is read.
            If BdZ.TBExecutaSql(STxt, Rst, String.Empty, True, String.Empty, False) <= 0 Then Return String.Empty

            ' Address fields come from this separate lookup rather than from Rst, using entity
            ' type PedidoExhibition and the principal record for the same order number.
            Endereco = AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.PedidoExhibition, PedVnd, EnderecoService.TipoRegistro.Principal)

            ' With ModoTXT the report begins with a cached leader string; otherwise it starts
            ' empty. The leader is added even when Compactado is also set.
            If ModoTXT Then
                Imp = StringResources.GetCachedString(1276837729)
            Else
                Imp = String.Empty
            End If

            ' Header row: a cached title, a fixed 83-space gap, then the order number formatted
            ' with a cached mask. Changing the title or the mask changes where the number lands in
            ' the 134-column layout.
            Imp = Imp & StringResources.GetCachedString(1276837003) & Space(83) & StringResources.GetCachedString(1276837094) &
                FormatEx(PedVnd, StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276837057)
            ' A 134-character dash rule plus a cached line ending; the same rule separates every
            ' section in both builders.
            Imp = Imp & New String("-", 134) & StringResources.GetCachedString(1276644135)
            ' The text mask is built as a run of "@" characters followed by a cached suffix; the
            ' run length differs per field (40 here, 10, 11, 15, 20, 36, 50 or 80 elsewhere), so
            ' each field gets its own mask length.
            Imp = Imp & StringResources.GetCachedString(1276837071) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276645214)), New String("@", 40) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836901)
            ' Dates use the DataCompleta format overload instead of a character mask. This line
            ' and the next place two date columns from Rst on the same row.
            Imp = Imp & StringResources.GetCachedString(1276836917) & Formatacao.FormatEx(Rst.Value(StringResources.GetCachedString(1276836883)),
                    NORRARA.Formatacao.FormatoDatas.DataCompleta) & StringResources.GetCachedString(1276836967)
            Imp = Imp & StringResources.GetCachedString(1276836982) & Formatacao.FormatEx(Rst.Value(StringResources.GetCachedString(1276836943)),
                    NORRARA.Formatacao.FormatoDatas.DataCompleta) & StringResources.GetCachedString(1276644207) & StringResources.GetCachedString(1276644135)
            Imp = Imp & StringResources.GetCachedString(1276837281) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276837311)), New String("@", 40) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836901)
            Imp = Imp & StringResources.GetCachedString(1276837262) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276837348)), New String("@", 40) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276837367)
            Imp = Imp & StringResources.GetCachedString(1276837319) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276837341)), New String("@", 11) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276837163)
            Imp = Imp & StringResources.GetCachedString(1276837182) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276837128)), New String("@", 10) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276837137)
            Imp = Imp & StringResources.GetCachedString(1276837217) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276837247)), New String("@", 11) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276837207)
            Imp = Imp & StringResources.GetCachedString(1276836527) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276836542)), New String("@", 10) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276837057)
            ' After the cached suffix, a fixed 31-space gap pads the row before the next field
            ' starts; the next line uses 15 spaces the same way.
            Imp = Imp & StringResources.GetCachedString(1276836492) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276836586)), New String("@", 20) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276644207) & Space(31)
            Imp = Imp & StringResources.GetCachedString(1276836607) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276836563)), New String("@", 11) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276644207) & Space(15)
            Imp = Imp & StringResources.GetCachedString(1276836569) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276836396)), StringResources.GetCachedString(1276676991), False, True, False, False) &
                StringResources.GetCachedString(1276837057)
            ' This row ends with a cached suffix and no line break of its own here, and the
            ' following statement appends a value with no label, so the two fields print together.
            Imp = Imp & StringResources.GetCachedString(1276836409) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276836372)), StringResources.GetCachedString(1276829225), False, True, False, False) &
                StringResources.GetCachedString(1276645201)
            Imp = Imp &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276836448)), New String("@", 36) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836464)
            Imp = Imp & StringResources.GetCachedString(1276836420) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276836443)), StringResources.GetCachedString(1276836773), False, True, False, False) &
                StringResources.GetCachedString(1276681075)
            Imp = Imp & StringResources.GetCachedString(1276836794) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276836763)), StringResources.GetCachedString(1276827914), False, True, False, False) &
                StringResources.GetCachedString(1276837057)
            Imp = Imp & New String("-", 134) & StringResources.GetCachedString(1276644135)

            ' From here to the UF line, values come from the address object; CEP and UF use cached
            ' masks rather than "@" runs.
            Imp = Imp & StringResources.GetCachedString(1276836843) &
                FormatEx(Endereco.Rua, New String("@", 40) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836801)
            Imp = Imp & StringResources.GetCachedString(1276836831) &
                FormatEx(Endereco.Numero, New String("@", 10) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276837163)
            Imp = Imp & StringResources.GetCachedString(1276836655) &
                FormatEx(Endereco.Complemento, New String("@", 10) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276837057)
            Imp = Imp & StringResources.GetCachedString(1276836608) &
                FormatEx(Endereco.Bairro, New String("@", 15) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836638)
            Imp = Imp & StringResources.GetCachedString(1276836685) &
                FormatEx(Endereco.Cidade, New String("@", 20) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836701)
            Imp = Imp & StringResources.GetCachedString(1276836009) &
                FormatEx(Endereco.CEP, StringResources.GetCachedString(1276827962), False, True, False, False) &
                StringResources.GetCachedString(1276681075)
            Imp = Imp & StringResources.GetCachedString(1276835975) &
                FormatEx(Endereco.UF, StringResources.GetCachedString(1276680204), False, True, False, False) &
                StringResources.GetCachedString(1276837057)
            ' The layout switches back to columns from Rst for the remaining fields of this
            ' section, the last one taking an 80-"@" mask.
            Imp = Imp & StringResources.GetCachedString(1276835991) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276679521)), New String("@", 15) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836077)
            Imp = Imp & StringResources.GetCachedString(1276836092) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276681375)), New String("@", 80) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836058)
            Imp = Imp & New String("-", 134) & StringResources.GetCachedString(1276644135)

            ' The value is appended raw, with no mask or wrapping, so a long value can run past
            ' the 134-character rule width; the detailed builder wraps the same column instead.
            Imp = Imp & StringResources.GetCachedString(1276835880) & Rst.Value(StringResources.GetCachedString(1276644303)) & StringResources.GetCachedString(1276644135)

            Imp = Imp & New String("-", 134) & StringResources.GetCachedString(1276644135)

            ' Compactado takes precedence: the printer's normal-line and compact sequences go in
            ' front of the whole text, and the ModoTXT trailer is skipped even if ModoTXT is also
            ' True.
            If Compactado Then
                Imp = _printer.LinhaNormal & _printer.Compactado & Imp
            ElseIf ModoTXT Then
                Imp = Imp & StringResources.GetCachedString(1276835901)
            End If

            ' Drops the local reference to the recordset before returning; nothing after this
            ' reads it.
            Rst = Nothing

            Return Imp

        Catch ex As Exception
            ' The exception goes to ExibeErros with an empty extra message, and the caller
            ' receives String.Empty instead of the exception.
            ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Follows the same statement, address, format and printer-code sequence as BuildOrderReport,
    ''' but uses a different statement prefix and address entity type, adds conditional rows, and
    ''' wraps the closing free-text column.
    ''' </summary>
    Public Function BuildDetailedOrderReport(PedVnd As Integer, Compactado As Boolean, ModoTXT As Boolean) As String
        Try
            Dim Rst As Recordset = Nothing
            Dim BdZ As BaseDadosX = AppSession.GetDatabase()
            Dim Endereco As NORRARA.Enderecos.DadosEndereco

            ' Same pattern as the simpler builder: a cached prefix followed directly by the order
            ' number, e.g. PedVnd = 77 appends "77".
            Dim STxt As String = StringResources.GetCachedString(1276835940) & PedVnd

            Dim Imp As String

            If BdZ.TBExecutaSql(STxt, Rst, String.Empty, True, String.Empty, False) <= 0 Then Return String.Empty

            ' Uses entity type PedidoNotebook, so the address comes from a different entity set
            ' than in BuildOrderReport even for the same order number.
            Endereco = AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.PedidoNotebook, PedVnd, EnderecoService.TipoRegistro.Principal)

            If ModoTXT Then
                Imp = StringResources.GetCachedString(1276835917)
            Else
                Imp = String.Empty
            End If

            ' The gap before the order number is 79 spaces here against 83 in the other builder,
            ' paired with a different cached title string.
            Imp = Imp & StringResources.GetCachedString(1276836289) & Space(79) & StringResources.GetCachedString(1276836130) &
                FormatEx(PedVnd, StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276837057)
            Imp = Imp & New String("-", 134) & StringResources.GetCachedString(1276644135)
            Imp = Imp & StringResources.GetCachedString(1276837071) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276645214)), New String("@", 40) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836901)
            ' The first date is always printed. The second is added only when the boolean column
            ' read on the next line is True, and the row is closed afterwards either way.
            Imp = Imp & StringResources.GetCachedString(1276836099) &
                Formatacao.FormatEx(Rst.Value(StringResources.GetCachedString(1276836121)), FormatoDatas.DataCompleta) & StringResources.GetCachedString(1276836967)
            ' When the flag column is False, the second date and its cached suffix are omitted,
            ' but the separate line ending appended next still closes the row.
            If Rst.ValueBoolean(StringResources.GetCachedString(1276905660)) Then
                Imp = Imp & StringResources.GetCachedString(1276836166) &
                    Formatacao.FormatEx(Rst.Value(StringResources.GetCachedString(1276836208)), FormatoDatas.DataCompleta) & StringResources.GetCachedString(1276836967)
            End If
            Imp = Imp & StringResources.GetCachedString(1276644135)

            ' This row's suffix is followed by one of two label sets chosen by the numeric test
            ' below.
            Imp = Imp & StringResources.GetCachedString(1276836185) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276684804)), New String("@", 40) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276839607)
            ' Val converts the column to a number; only a value equal to 1 takes this branch. For
            ' example, "1" selects the first label set, while 0, 2, or text that Val reads as 0
            ' selects the Else set.
            If Val(Rst.Value(StringResources.GetCachedString(1276682126))) = 1 Then
                Imp = Imp & StringResources.GetCachedString(1276839557)
                Imp = Imp & StringResources.GetCachedString(1276837319) &
                    FormatEx(Rst.Value(StringResources.GetCachedString(1276679439)), New String("@", 20) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                    StringResources.GetCachedString(1276839670)
                Imp = Imp & StringResources.GetCachedString(1276837182) &
                    FormatEx(Rst.Value(StringResources.GetCachedString(1276679450)), New String("@", 20) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                    StringResources.GetCachedString(1276837057)
            Else
                ' Both branches format the same two columns with 20-"@" masks. Only the
                ' surrounding cached labels and suffixes differ, so they must stay matched to keep
                ' the row widths consistent.
                Imp = Imp & StringResources.GetCachedString(1276839633)
                Imp = Imp & StringResources.GetCachedString(1276839426) &
                    FormatEx(Rst.Value(StringResources.GetCachedString(1276679439)), New String("@", 20) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                    StringResources.GetCachedString(1276837137)
                Imp = Imp & StringResources.GetCachedString(1276839448) &
                    FormatEx(Rst.Value(StringResources.GetCachedString(1276679450)), New String("@", 20) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                    StringResources.GetCachedString(1276837057)
            End If
            ' A single 50-"@" field closes this section before the dash rule.
            Imp = Imp & StringResources.GetCachedString(1276839541) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276839507)), New String("@", 50) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276837057)
            Imp = Imp & New String("-", 134) & StringResources.GetCachedString(1276644135)

            Imp = Imp & StringResources.GetCachedString(1276836843) &
                FormatEx(Endereco.Rua, New String("@", 40) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836801)
            Imp = Imp & StringResources.GetCachedString(1276836831) &
                FormatEx(Endereco.Numero, New String("@", 10) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276837163)
            Imp = Imp & StringResources.GetCachedString(1276836655) &
                FormatEx(Endereco.Complemento, New String("@", 10) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276837057)
            Imp = Imp & StringResources.GetCachedString(1276836608) &
                FormatEx(Endereco.Bairro, New String("@", 15) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276839847)
            Imp = Imp & StringResources.GetCachedString(1276836685) &
                FormatEx(Endereco.Cidade, New String("@", 20) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276839820)
            Imp = Imp & StringResources.GetCachedString(1276839834) &
                FormatEx(Endereco.CEP, StringResources.GetCachedString(1276827962), False, True, False, False) &
                StringResources.GetCachedString(1276681075)
            Imp = Imp & StringResources.GetCachedString(1276835975) &
                FormatEx(Endereco.UF, StringResources.GetCachedString(1276680204), False, True, False, False) &
                StringResources.GetCachedString(1276837057)
            ' Unlike the simpler builder, this section carries two 15-"@" columns and two 80-"@"
            ' columns, each ending with its own cached suffix.
            Imp = Imp & StringResources.GetCachedString(1276835991) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276679521)), New String("@", 15) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276839911)
            Imp = Imp & StringResources.GetCachedString(1276839920) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276682164)), New String("@", 15) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276839933)
            Imp = Imp & StringResources.GetCachedString(1276836092) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276681375)), New String("@", 80) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836058)
            ' This second 80-"@" field shares the same closing suffix as the previous line, so
            ' both end their rows identically.
            Imp = Imp & StringResources.GetCachedString(1276839880) &
                FormatEx(Rst.Value(StringResources.GetCachedString(1276680702)), New String("@", 80) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276836058)
            Imp = Imp & New String("-", 134) & StringResources.GetCachedString(1276644135)

            ' QuebraTexto wraps the free-text column at 134 characters, matching the dash-rule
            ' width, instead of appending it raw as BuildOrderReport does.
            Imp = Imp & StringResources.GetCachedString(1276835880) &
                QuebraTexto(Rst.Value(StringResources.GetCachedString(1276644303)), 134, String.Empty, False) & StringResources.GetCachedString(1276644135)
            Imp = Imp & New String("-", 134) & StringResources.GetCachedString(1276644135)

            ' The same precedence as the other builder applies: with Compactado, the printer codes
            ' are prepended and the ModoTXT trailer is never appended.
            If Compactado Then
                Imp = _printer.LinhaNormal & _printer.Compactado & Imp
            ElseIf ModoTXT Then
                Imp = Imp & StringResources.GetCachedString(1276835901)
            End If

            Rst = Nothing

            Return Imp

        Catch ex As Exception
            ' As in the other builder, the error is shown through ExibeErros and an empty string
            ' returned, which looks the same to the caller as a query with no rows.
            ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try
    End Function

End Class
