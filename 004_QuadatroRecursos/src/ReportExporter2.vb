' Builds a text report by reading a template file, replacing its placeholder tags with values, and
' writing the result back to the same path. GenerateReportFile collects those values in three
' places: the session's field values, two query recordsets, and a generated item table.
' ShowPopupAndCopy lets the user copy a tag to the clipboard in the normalized form that
' ReplacePlaceholder searches for. The formatAsMarkup field is set at the start of
' GenerateReportFile and read by FormatTableLine, so table lines are only formatted correctly
' after that assignment. ComputeTotal and GetLabelForCode are shared, and FillComboBox and
' FormatCode are separate helpers.
Option Explicit On
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual

Public NotInheritable Class ReportExporter2
    ''' <summary>
    ''' Set from the template's file extension in GenerateReportFile and read by FormatTableLine to
    ''' choose between wrapped markup lines and plain lines.
    ''' </summary>
    Private formatAsMarkup As Boolean
    ''' <summary>
    ''' Shows a menu of template tags next to the button and copies the chosen tag to the clipboard.
    ''' The second string of each submenu entry is the same resource ID that GenerateReportFile
    ''' passes as a tag to ReplacePlaceholder.
    ''' </summary>
    Public Sub ShowPopupAndCopy(ByRef targetButton As Windows.Forms.Button)
        ' PM is the top-level menu, and SubMenuBanco is attached to it as a nested submenu.
        Dim PM As New PopUpMenu, SubMenuBanco As New PopUpMenu
        PM.Title = StringResources.GetCachedString(1276597415)
        SubMenuBanco.Title = StringResources.GetCachedString(1276597380)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597499), StringResources.GetCachedString(1276597468), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597255), StringResources.GetCachedString(1276597347), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597373), StringResources.GetCachedString(1276597338), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597681), StringResources.GetCachedString(1276597640), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597729), StringResources.GetCachedString(1276597752), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597713), StringResources.GetCachedString(1276597541), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597567), StringResources.GetCachedString(1276597522), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597607), StringResources.GetCachedString(1276597630), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597591), StringResources.GetCachedString(1276596910), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596871), StringResources.GetCachedString(1276596891), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596973), StringResources.GetCachedString(1276596935), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596959), StringResources.GetCachedString(1276596784), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596747), StringResources.GetCachedString(1276596839), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596801), StringResources.GetCachedString(1276597167), False, False, True, True, Nothing)
        ' This entry and a later one share the same caption ID but carry different tag IDs, so
        ' only their values tell them apart.
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276597147), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597220), StringResources.GetCachedString(1276597198), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597046), StringResources.GetCachedString(1276597011), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276597106), StringResources.GetCachedString(1276597064), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596388), StringResources.GetCachedString(1276596412), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596378), StringResources.GetCachedString(1276596466), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596424), StringResources.GetCachedString(1276596445), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596276), StringResources.GetCachedString(1276596232), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596322), StringResources.GetCachedString(1276596346), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596304), StringResources.GetCachedString(1276596648), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596614), StringResources.GetCachedString(1276596635), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596722), StringResources.GetCachedString(1276596677), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596514), StringResources.GetCachedString(1276596532), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596492), StringResources.GetCachedString(1276596595), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276596558), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276596571), StringResources.GetCachedString(1276599988), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276599959), StringResources.GetCachedString(1276600060), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276599851), StringResources.GetCachedString(1276599823), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276599921), StringResources.GetCachedString(1276600225), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276600215), StringResources.GetCachedString(1276600309), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276600281), StringResources.GetCachedString(1276600071), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276600179), StringResources.GetCachedString(1276599469), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276599533), StringResources.GetCachedString(1276599496), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276599333), StringResources.GetCachedString(1276599314), False, False, True, True, Nothing)
        SubMenuBanco.AddMenu(StringResources.GetCachedString(1276599417), StringResources.GetCachedString(1276599720), False, False, True, True, Nothing)
        ' The submenu is added under its own title with an empty value and is passed as the last
        ' argument, which makes it a child of PM.
        PM.AddMenu(SubMenuBanco.Title, String.Empty, False, False, True, True, SubMenuBanco)
        Dim Sel As String = PM.ShowPopupMenu(targetButton)
        ' Trimming here removes padding. The final letter case is decided by the UCase in the copy
        ' step.
        Sel = LCase(Trim(Sel))
        ' The copied text goes through the same UCase, Tira_Simbolos and Tira_Acentos chain that
        ' ReplacePlaceholder applies to tags, so a pasted tag matches during generation. A blank
        ' selection leaves the clipboard untouched.
        If Trim(Sel) <> String.Empty Then Geral.CopiaTextoClipboard(Formatacao.Tira_Acentos(Formatacao.Tira_Simbolos(UCase(Sel), False, False, True, String.Empty, False, False, True, False)), String.Empty)
        SubMenuBanco = Nothing
    End Sub
    ''' <summary>
    ''' Returns True only after both lookup queries return rows and the filled text is written. Each
    ''' early exit shows a message and returns False. The template is read from fileName and
    ''' overwritten at the same path.
    ''' </summary>
    Public Function GenerateReportFile(ByVal documentId As Int32, ByVal fileName As String) As Boolean
        GenerateReportFile = False
        Dim rs As Recordset = Nothing, RsDestino As Recordset = Nothing, RsCliente As Recordset = Nothing
        ' Lin holds the whole template text and receives every replacement. Titulo is reused as a
        ' scratch variable for each value.
        Dim CliCodigo As Int32, ArqDestino As String = fileName, Lin As String = Arquivos.LerArquivoTexto(ArqDestino, True, Nothing, String.Empty, False), Titulo As String = String.Empty
        ' Must run before any FormatTableLine call. The comparison lowercases only the extension,
        ' so it does not depend on the extension's letter case.
        With Me : .formatAsMarkup = LCase(Arquivos.RetornaExtensaoArquivo(fileName, String.Empty)) = StringResources.GetCachedString(1276599705) : End With
        ' The first query builds its SQL by placing documentId between two fragments. Both
        ' row-count checks happen before the wait cursor is set, so an early exit leaves the
        ' cursor as it was.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276599783) & CStr(documentId) & StringResources.GetCachedString(1276598995), rs, String.Empty, True, String.Empty, False) <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1276510762), vbExclamation, String.Empty)
            Exit Function
        End If
        Dim TotalNota As Double = 0
        ' Val turns a non-numeric value into 0, which is then used as the key in the second query.
        CliCodigo = Val(rs.Value(StringResources.GetCachedString(1276685264)))
        ' The second query joins a fragment, a key string from EnderecoService.BuildKeyString,
        ' another fragment and CliCodigo. The resulting RsDestino supplies the second set of party
        ' fields.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276599176) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.SemTitulo, EnderecoService.TipoRegistro.SemInicial) & StringResources.GetCachedString(1276599147) & CStr(CliCodigo), RsDestino, String.Empty, True, String.Empty, False) <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1276940464), vbExclamation, String.Empty)
            Exit Function
        End If
        ' The wait cursor is reset by the Cursor(Nothing, Nothing) call just before the function
        ' returns True.
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276645214))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597468), Titulo)
        ' A field value of 1 selects the first prefix with CPF formatting. Any other value,
        ' including 0 from an empty or non-numeric field, selects the second prefix with CNPJ
        ' formatting.
        If Val(AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276682126))) = 1 Then
            Titulo = StringResources.GetCachedString(1276653067) & Formatacao.Formata_CPF(AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276679439)))
        Else
            Titulo = StringResources.GetCachedString(1276653078) & Formatacao.Formata_CNPJ(AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276679439)))
        End If
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597347), Titulo)
        ' Three field values are joined with the same separator string that FormatTableLine places
        ' between font size and text.
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276647885)) & StringResources.GetCachedString(1276644595) & AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276647699)) & StringResources.GetCachedString(1276644595) & AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276648922))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597338), Titulo)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276647716))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597752), Titulo)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276647729))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597541), Titulo)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276647743))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597522), Titulo)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276679521))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597630), Titulo)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276679533))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596910), Titulo)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276682164))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596891), Titulo)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276681375))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596935), Titulo)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276680702))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596784), Titulo)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276647899))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597640), Titulo)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276840611))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596839), Titulo)
        Titulo = AppSession.CurrentState.FieldValues.ReadField(StringResources.GetCachedString(1276840585))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597167), Titulo)
        ' From here down, the same field keys used above for the session values are read from
        ' RsDestino. Each value fills its own tag, so the template has two parallel groups of
        ' party tags.
        Titulo = CStr(RsDestino.Value(StringResources.GetCachedString(1276645214)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597198), Titulo)
        ' The same rule as for the session values: 1 means CPF, anything else means CNPJ.
        If Val(RsDestino.Value(StringResources.GetCachedString(1276682126))) = 1 Then
            Titulo = StringResources.GetCachedString(1276653067) & Formatacao.Formata_CPF(CStr(RsDestino.Value(StringResources.GetCachedString(1276679439))))
        Else
            Titulo = StringResources.GetCachedString(1276653078) & Formatacao.Formata_CNPJ(CStr(RsDestino.Value(StringResources.GetCachedString(1276679439))))
        End If
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597011), Titulo)
        Titulo = RsDestino.Value(StringResources.GetCachedString(1276647885)) & StringResources.GetCachedString(1276644595) & RsDestino.Value(StringResources.GetCachedString(1276647699)) & StringResources.GetCachedString(1276644595) & RsDestino.Value(StringResources.GetCachedString(1276648922))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276597064), Titulo)
        Titulo = CStr(RsDestino.Value(StringResources.GetCachedString(1276647716)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596466), Titulo)
        Titulo = CStr(RsDestino.Value(StringResources.GetCachedString(1276647729)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596445), Titulo)
        Titulo = CStr(RsDestino.Value(StringResources.GetCachedString(1276647743)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596232), Titulo)
        Titulo = CStr(RsDestino.Value(StringResources.GetCachedString(1276679521)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596346), Titulo)
        Titulo = CStr(RsDestino.Value(StringResources.GetCachedString(1276679533)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596648), Titulo)
        Titulo = CStr(RsDestino.Value(StringResources.GetCachedString(1276682164)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596635), Titulo)
        Titulo = CStr(RsDestino.Value(StringResources.GetCachedString(1276681375)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596677), Titulo)
        Titulo = CStr(RsDestino.Value(StringResources.GetCachedString(1276680702)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596532), Titulo)
        Titulo = CStr(RsDestino.Value(StringResources.GetCachedString(1276684804)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596595), Titulo)
        Titulo = CStr(RsDestino.Value(StringResources.GetCachedString(1276647899)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276596412), Titulo)
        ' Document-level values come from the first recordset rs.
        Titulo = CStr(rs.Value(StringResources.GetCachedString(1276514053)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276599823), Titulo)
        Titulo = CStr(rs.Value(StringResources.GetCachedString(1276514079)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276600309), Titulo)
        Titulo = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276599496), Titulo)
        ' Looks up one column in another table. The key is the numeric value of a field in rs, so
        ' a non-numeric key becomes "0".
        Titulo = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & CStr(Val(rs.Value(StringResources.GetCachedString(1276698553)))), False)
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276599314), Titulo)
        ' The date is formatted in the long pattern and then proper-cased with StrConv, so each
        ' word starts with a capital.
        Titulo = StrConv(Formatacao.FormataDatas(rs.Value(StringResources.GetCachedString(1276514053)), Formatacao.FormatoDatas.fmd_dd_de_MMMM_de_aaaa), VbStrConv.ProperCase)
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276600225), Titulo)
        ' The same date, in the default format, fills two different tags.
        Titulo = Formatacao.FormataDatas(rs.Value(StringResources.GetCachedString(1276460251)), Formatacao.FormatoDatas.fmd_Padrao)
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276600071), Titulo)
        Titulo = Formatacao.FormataDatas(rs.Value(StringResources.GetCachedString(1276460251)), Formatacao.FormatoDatas.fmd_Padrao)
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276599469), Titulo)
        ' Titulo is cleared so it can accumulate the item table. If the item query returns no
        ' rows, the table tag is replaced with an empty string and TotalNota stays 0.
        Titulo = String.Empty
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276599114) & CStr(documentId), RsCliente, String.Empty, True, String.Empty, False) > 0 Then
            ' Every table line uses the same font name and size 8. In markup mode each line is
            ' wrapped separately by FormatTableLine.
            Titulo = Titulo & Me.FormatTableLine(New String("-"c, 90), StringResources.GetCachedString(1276486518), 8)
            Titulo = Titulo & Me.FormatTableLine(StringResources.GetCachedString(1276598298), StringResources.GetCachedString(1276486518), 8)
            Titulo = Titulo & Me.FormatTableLine(New String("-"c, 90), StringResources.GetCachedString(1276486518), 8)
            ' The header cells are padded with ImpEsp to widths 13, 40, 3, 10 and 10, the same
            ' widths the item rows use, so the columns line up.
            Titulo = Titulo & Me.FormatTableLine(Formatacao.ImpEsp(StringResources.GetCachedString(1276778758), 13, 0, 2) & StringResources.GetCachedString(1276679867) & Formatacao.ImpEsp(StringResources.GetCachedString(1276819533), 40, 0, 2) & StringResources.GetCachedString(1276679867) & Formatacao.ImpEsp(StringResources.GetCachedString(1276848519), 3, 0, 2) & StringResources.GetCachedString(1276679867) & Formatacao.ImpEsp(StringResources.GetCachedString(1276847112), 10, 0, 2) & StringResources.GetCachedString(1276679867) & Formatacao.ImpEsp(StringResources.GetCachedString(1276598398), 10, 0, 2), StringResources.GetCachedString(1276486518), 8)
            Titulo = Titulo & Me.FormatTableLine(New String("-"c, 90), StringResources.GetCachedString(1276486518), 8)
            While Not RsCliente.EOF
                ' The unit price uses the product code from the item row. Every other argument,
                ' including the label from GetLabelForCode, is read from the document recordset
                ' rs, not from the item row.
                Dim TotalItem As Double = CDbl(AccountingRules.GetPriceValue(CStr(RsCliente.Value(StringResources.GetCachedString(1276684478))), CInt(Val(rs.Value(StringResources.GetCachedString(1276685264)))), (Val(rs.Value(StringResources.GetCachedString(1277120643))) = 1), CInt(Val(rs.Value(StringResources.GetCachedString(1276684334)))), GetLabelForCode(CInt(Val(rs.Value(StringResources.GetCachedString(1277120663)))))))
                ' The line amount is the unit price times the quantity. It is converted to text,
                ' passed through FormatTwoDecimals and parsed back before being added. For
                ' example, 12.5 times 3 gives 37.5, which is added as 37.50.
                TotalNota += Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(TotalItem * Numeros.ValEx(RsCliente.Value(StringResources.GetCachedString(1276847112)))), String.Empty), 0)
                ' The last column prints TotalItem, the unit price before multiplying by the
                ' quantity. It uses RoundingDigits decimals, while the quantity column uses
                ' QuantityDigits decimals.
                Titulo = Titulo & Me.FormatTableLine(Formatacao.ImpEsp(CStr(RsCliente.Value(StringResources.GetCachedString(1276684478))), 13, 0, 2) & StringResources.GetCachedString(1276679867) & Formatacao.ImpEsp(CStr(RsCliente.Value(StringResources.GetCachedString(1276857142))), 40, 0, 2) & StringResources.GetCachedString(1276679867) & Formatacao.ImpEsp(CStr(RsCliente.Value(StringResources.GetCachedString(1276598351))), 3, 0, 2) & StringResources.GetCachedString(1276679867) & Formatacao.ImpEsp(CStr(Numeros.ValEx(RsCliente.Value(StringResources.GetCachedString(1276847112)))), 10, 1, AppSession.CurrentState.QuantityDigits) & StringResources.GetCachedString(1276679867) & Formatacao.ImpEsp(CStr(TotalItem), 10, 1, AppSession.CurrentState.RoundingDigits), StringResources.GetCachedString(1276486518), 8)
                RsCliente.MoveNext()
            End While
            ' A closing dash line ends the table, which is added only when the item query returned
            ' rows.
            Titulo = Titulo & Me.FormatTableLine(New String("-"c, 90), StringResources.GetCachedString(1276486518), 8)
        End If
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276599720), Titulo)
        ' The accumulated total is padded to width 10 with 2 decimals.
        Titulo = Formatacao.ImpEsp(CStr(TotalNota), 10, 1, 2)
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276599988), Titulo)
        ' The same total, as text, is passed to Numeros.Numero_Extenso, and the result fills its
        ' own tag.
        Titulo = Numeros.Numero_Extenso(CStr(TotalNota), 0, 0, True, String.Empty)
        Me.ReplacePlaceholder(Lin, StringResources.GetCachedString(1276600060), Titulo)
        ' Overwrites the file that was read as the template, so the template is lost at this path
        ' after generation.
        Arquivos.GravarArquivoTexto(fileName, Lin, False, True, Nothing, String.Empty)
        Lin = String.Empty : Titulo = String.Empty
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        GenerateReportFile = True
    End Function
    ''' <summary>
    ''' Sums the rounded line amounts of a document without building a report. It does not read or
    ''' change formatAsMarkup, so it can be called without an instance. It returns 0 when the query
    ''' returns no rows.
    ''' </summary>
    Public Shared Function ComputeTotal(ByVal documentId As Int32) As Double
        ComputeTotal = 0
        Dim rs As Recordset = Nothing
        With AppSession.GetDatabase()
            If .TBExecutaSql(StringResources.GetCachedString(1276598688) & CStr(documentId), rs, String.Empty, True, String.Empty, False) <= 0 Then Exit Function
            While Not rs.EOF
                ' Unlike the report loop, every price argument is read from this single recordset.
                Dim TotalItem As Double = CDbl(AccountingRules.GetPriceValue(CStr(rs.Value(StringResources.GetCachedString(1276684478))), CInt(Val(rs.Value(StringResources.GetCachedString(1276685264)))), (Val(rs.Value(StringResources.GetCachedString(1277120643))) = 1), CInt(Val(rs.Value(StringResources.GetCachedString(1276684334)))), GetLabelForCode(CInt(Val(rs.Value(StringResources.GetCachedString(1277120663)))))))
                ' Each line is rounded to 2 decimals with Math.Round, which by default rounds
                ' halves to even. For example, 0.125 becomes 0.12, not 0.13. Totals can therefore
                ' differ slightly from the FormatTwoDecimals path used in the report.
                ComputeTotal += Math.Round(TotalItem * rs.ValueDouble(StringResources.GetCachedString(1276680119), 9), 2)
                rs.MoveNext()
            End While
        End With
        rs = Nothing
        ' A final rounding removes floating-point drift left after summing the rounded lines.
        ComputeTotal = Math.Round(ComputeTotal, 2)
    End Function
    ''' <summary>
    ''' In markup mode, the text is wrapped in a prefix, the font name, a middle fragment, twice the
    ''' font size, a separator and a suffix, so size 8 is written as 16. Otherwise, a single line
    ''' terminator string is appended to the text.
    ''' </summary>
    Private Function FormatTableLine(ByVal text As String, ByVal fontName As String, ByVal fontSize As Int16) As String
        If formatAsMarkup Then
            FormatTableLine = StringResources.GetCachedString(1276598635) & fontName & StringResources.GetCachedString(1276598611) & CStr(fontSize * 2) & StringResources.GetCachedString(1276644595) & text & StringResources.GetCachedString(1276598620)
        Else
            FormatTableLine = text & StringResources.GetCachedString(1276644135)
        End If
    End Function
    ''' <summary>
    ''' Replaces every occurrence of the normalized tag with value, ignoring letter case. The tag is
    ''' normalized the same way ShowPopupAndCopy prepares copied text. The value must not contain
    ''' the tag, or the loop keeps finding it.
    ''' </summary>
    Private Sub ReplacePlaceholder(ByRef text As String, ByVal tag As String, ByVal value As String)
        tag = Formatacao.Tira_Acentos(Formatacao.Tira_Simbolos(UCase(tag), False, False, True, String.Empty, False, False, True, False))
        ' Replace with Count -1 handles all matches in one pass. The loop repeats only while InStr
        ' still finds the tag.
        While InStr(1, text, tag, CompareMethod.Text) > 0 : text = Replace(text, tag, value, 1, -1, CompareMethod.Text) : End While
    End Sub
    ''' <summary>
    ''' Extracts the attachment stored under the ReportTemplate category, using the code converted
    ''' to text as its key, and returns whatever ExtractFileToTemp returns.
    ''' </summary>
    Public Function FormatCode(ByVal code As Int32) As String
        FormatCode = AppSession.CurrentState.FieldValues.GetAttachmentStore().ExtractFileToTemp(AttachmentStore.AttachmentCategory.ReportTemplate, CStr(code), 0, True, String.Empty)
    End Function
    ''' <summary>
    ''' Maps codes 1 to 8 to eight distinct strings. Any other code, including 0 from Val on an
    ''' empty or non-numeric field, gets the default string. Both price calculations pass their code
    ''' through CInt(Val(...)) before calling this.
    ''' </summary>
    Public Shared Function GetLabelForCode(ByVal code As Int32) As String
        Select Case code
            Case 1 : GetLabelForCode = StringResources.GetCachedString(1277140707)
            Case 2 : GetLabelForCode = StringResources.GetCachedString(1277140728)
            Case 3 : GetLabelForCode = StringResources.GetCachedString(1276843849)
            Case 4 : GetLabelForCode = StringResources.GetCachedString(1276989496)
            Case 5 : GetLabelForCode = StringResources.GetCachedString(1276989445)
            Case 6 : GetLabelForCode = StringResources.GetCachedString(1276989462)
            Case 7 : GetLabelForCode = StringResources.GetCachedString(1276989539)
            Case 8 : GetLabelForCode = StringResources.GetCachedString(1276989548)
            Case Else : GetLabelForCode = StringResources.GetCachedString(1277095414)
        End Select
    End Function
    ''' <summary>
    ''' Clears the combo box and adds nine fixed entries. The first three are plain, and the other
    ''' six each append a value from AccountingRules to a prefix. If the query returns rows, a
    ''' heading entry follows, then one ItemText per row.
    ''' </summary>
    Public Sub FillComboBox(ByRef combo As Windows.Forms.ComboBox)
        Dim rs As Recordset = Nothing
        With combo
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1277126759))
            .Items.Add(StringResources.GetCachedString(1277126724))
            .Items.Add(StringResources.GetCachedString(1277127082))
            .Items.Add(StringResources.GetCachedString(1276993002) & AccountingRules.ReadConfiguredLabelD())
            .Items.Add(StringResources.GetCachedString(1276993009) & AccountingRules.GetDefaultUnitCode())
            .Items.Add(StringResources.GetCachedString(1276993020) & AccountingRules.GetDefaultUnitName())
            .Items.Add(StringResources.GetCachedString(1276992971) & AccountingRules.ReadConfiguredLabelA())
            .Items.Add(StringResources.GetCachedString(1276992982) & AccountingRules.ReadConfiguredLabelB())
            .Items.Add(StringResources.GetCachedString(1276992989) & AccountingRules.ReadConfiguredLabelC())
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277127043), rs, String.Empty, True, String.Empty, False) > 0 Then
                .Items.Add(StringResources.GetCachedString(1277127105))
                While Not rs.EOF
                    Dim I As New ItemText(String.Empty, String.Empty, String.Empty)
                    ' The displayed text is the numeric code, a separator and the name field. Val
                    ' strips trailing non-digits, so a code of "12A" is shown as 12.
                    I.Text = CStr(Val(rs.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1276641789) & rs.Value(StringResources.GetCachedString(1276650351)))
                    ' ItemData keeps just the numeric code, so callers can read the selection
                    ' without parsing the displayed text.
                    I.ItemData = CStr(Val(rs.Value(StringResources.GetCachedString(1276647699))))
                    .Items.Add(I)
                    rs.MoveNext()
                End While
            End If
        End With
        rs = Nothing
    End Sub
End Class
