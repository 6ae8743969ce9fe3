' Builds a two-copy receipt for one transaction, either as paginated HTML or as fixed-width
' printer text. One query loads the transaction row, and every later step reads its fields through
' the same recordset. The rendering branch is chosen by printMode. Both branches repeat the same
' sequence per copy: header block, payer line with optional document number, amount in figures and
' words, an optional extra field, date and signature area. Each copy is appended to one growing
' string that is returned at the end.
Imports VB = Microsoft.VisualBasic


Partial Public NotInheritable Class ReportBuilder2

   ''' <summary>
   ''' Returns String.Empty when the query yields no rows, when printMode is neither 0 nor 1, or
   ''' when any exception occurs, so callers cannot tell a missing record from a failure.
   ''' useTextPrinterCodes only affects the text branch.
   ''' </summary>
   Public Function BuildDocument(ByVal transactionId As Integer, ByVal useTextPrinterCodes As Boolean, ByVal printMode As NORRARA.Visual.ModosImpressao, ByVal includeSignerName As Boolean, _
                       ByVal showDocument As Boolean, ByVal headerOption As Boolean) As String
      'Gera Html a partir do repositório
      Try

         Dim html As String = String.Empty, line As String = String.Empty
         Dim rs As NORRARA.Dados.Recordset = Nothing

         Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()

         ' The query text is composed from cached fragments plus a key built by EnderecoService,
         ' with transactionId appended last; a result of zero or less ends the method before any
         ' rendering, so rs is only read after a positive count.
         If db.TBExecutaSql( _
            StringResources.GetCachedString(1276862707) & _
            EnderecoService.BuildKeyString(StringResources.GetCachedString(1276862960), CType(1, EnderecoService.TipoEntidade), CType(1, EnderecoService.TipoRegistro)) & _
            StringResources.GetCachedString(1276862931) & transactionId, rs, String.Empty, True) <= 0 Then Return String.Empty

         ' HTML branch: each copy's markup is accumulated, then post-processed and wrapped once
         ' after both copies are built.
         If printMode = 1 Then
            ' Two passes produce two copies; the copy number is embedded in each copy's header
            ' text.
            For copy As Short = 1 To 2

               html &= StringResources.GetCachedString(1276679749) & _
                       ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276862778) & transactionId & StringResources.GetCachedString(1276651139) & copy & StringResources.GetCachedString(1276862846), _
                                                      True, False, False, True, headerOption, True, False, String.Empty)

               html &= StringResources.GetCachedString(1276862797)

               ' The payer name is padded through a 40-character mask. The document number is
               ' added only when showDocument is set and the field is non-blank. A type field
               ' whose Val equals 1 selects CPF formatting, and any other value selects CNPJ
               ' formatting. The amount is written twice from the same Formata_Num result, once
               ' masked and once spelled out by Numero_Extenso.
               line = StringResources.GetCachedString(1276866284) & _
                      NORRARA.Formatacao.FormatEx(rs.Value(StringResources.GetCachedString(1276830606)), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & _
                      If(showDocument And Not VB.Trim(rs.Value(StringResources.GetCachedString(1276866255))) = String.Empty, StringResources.GetCachedString(1276866261) & _
                         If(VB.Val(rs.Value(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1276866108) & NORRARA.Formatacao.Formata_CPF(rs.Value(StringResources.GetCachedString(1276866255))), _
                            StringResources.GetCachedString(1276866089) & NORRARA.Formatacao.Formata_CNPJ(rs.Value(StringResources.GetCachedString(1276866255)))) & StringResources.GetCachedString(1276647805), String.Empty) & _
                      StringResources.GetCachedString(1276866066) & NORRARA.Formatacao.FormatEx(NORRARA.Numeros.Formata_Num(rs.Value(StringResources.GetCachedString(1276651479))), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & _
                      StringResources.GetCachedString(1276641359) & NORRARA.Numeros.Numero_Extenso(NORRARA.Numeros.Formata_Num(rs.Value(StringResources.GetCachedString(1276651479))), 1, 0, True, String.Empty) & _
                      StringResources.GetCachedString(1276866149) & rs.Value(StringResources.GetCachedString(1276650351)) & VB.ChrW(34) & StringResources.GetCachedString(1276641373)
               html &= line

               ' The optional field is emitted only when it is non-blank; otherwise just the
               ' separator keeps the layout aligned.
               If Not VB.Trim(rs.Value(StringResources.GetCachedString(1276644303))) = String.Empty Then
                  html &= StringResources.GetCachedString(1276866172) & rs.Value(StringResources.GetCachedString(1276644303)) & StringResources.GetCachedString(1276679749)
               Else
                  html &= StringResources.GetCachedString(1276679749)
               End If

               ' A stored date at or before the fixed cutoff date is treated as unset and replaced
               ' by today's date, then formatted and uppercased.
               html &= StringResources.GetCachedString(1276679749) & NORRARA.Formatacao.TextoCaixaAlta(NORRARA.Formatacao.FormataData( _
                     If(rs.ValueDate(StringResources.GetCachedString(1276822729)) <= #1/1/1753#, VB.Today, rs.ValueDate(StringResources.GetCachedString(1276822729))), 5)) & StringResources.GetCachedString(1276641373)

               html &= StringResources.GetCachedString(1276866465)

               ' With includeSignerName the session's stored name fills the signature slot;
               ' otherwise a 40-underscore line is left for a handwritten signature.
               If includeSignerName Then
                  html &= StringResources.GetCachedString(1276866439) & AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276678418)
               Else
                  html &= StringResources.GetCachedString(1276866439) & New String("_"c, 40) & StringResources.GetCachedString(1276678418)
               End If

               ' The extra trailing text is added only after the first copy, so it appears between
               ' the two copies and not after the last.
               html &= StringResources.GetCachedString(1276866454) & If(copy = 1, StringResources.GetCachedString(1276838951), String.Empty) & StringResources.GetCachedString(1276679749)

            Next

            ' Replacement runs over the whole accumulated markup, so it affects both copies and
            ' must stay after the loop.
            html = VB.Replace(html, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))

            ' The combined content is wrapped once into a paginated document; doing this inside
            ' the loop would nest wrappers.
            html = NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276866555), html, _
                                                  8, 0, String.Empty, _
                                                  String.Empty, String.Empty, StringResources.GetCachedString(1276679601), _
                                                  StringResources.GetCachedString(1276679558))


         ElseIf printMode = 0 Then
            ' Text branch: fixed-width output for a printer, with layout widths of 72 and 134
            ' characters.
            For copy As Short = 1 To 2

               html &= StringResources.GetCachedString(1276644135) & _
                       ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276866500) & copy & StringResources.GetCachedString(1276866337), _
                                                      True, False, False, False, headerOption, True, False, String.Empty)

               ' The transaction number is centered within a 72-character width.
               html &= NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276836831) & NORRARA.Formatacao.FormatEx(transactionId, StringResources.GetCachedString(1276827944), _
                                                       False, True, False, False) & StringResources.GetCachedString(1276644207), 72)

               ' A 134-dash rule separates the header from the body of each copy.
               html &= StringResources.GetCachedString(1276644135) & New String("-"c, 134) & StringResources.GetCachedString(1276644135)

               ' Same content as the HTML payer line, but the masked name and amount are trimmed
               ' so no mask padding leaks into the running text.
               line = StringResources.GetCachedString(1276866284) & VB.Trim(NORRARA.Formatacao.FormatEx(rs.Value(StringResources.GetCachedString(1276830606)), New String("@"c, 40), False, True, False, False) & _
                                                                        StringResources.GetCachedString(1276641638)) & _
                      If(showDocument And Not VB.Trim(rs.Value(StringResources.GetCachedString(1276866255))) = String.Empty, _
                         StringResources.GetCachedString(1276866261) & _
                         If(VB.Val(rs.Value(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1276866108) & _
                            NORRARA.Formatacao.Formata_CPF(rs.Value(StringResources.GetCachedString(1276866255))), StringResources.GetCachedString(1276866089) & _
                            NORRARA.Formatacao.Formata_CNPJ(rs.Value(StringResources.GetCachedString(1276866255)))), String.Empty) & _
                      StringResources.GetCachedString(1276866354) & VB.Trim(NORRARA.Formatacao.FormatEx(NORRARA.Numeros.Formata_Num(rs.Value(StringResources.GetCachedString(1276651479))), _
                                                                            StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), False, True, False, False)) & StringResources.GetCachedString(1276641359) & _
                      NORRARA.Numeros.Numero_Extenso(NORRARA.Numeros.Formata_Num(rs.Value(StringResources.GetCachedString(1276651479))), 1, 0, True, String.Empty) & _
                      StringResources.GetCachedString(1276866319) & rs.Value(StringResources.GetCachedString(1276650351)) & VB.ChrW(34) & StringResources.GetCachedString(1276641373)

               html &= line

               ' When the optional field is present, it is followed by two separators; otherwise a
               ' single combined separator string is used instead.
               If Not VB.Trim(rs.Value(StringResources.GetCachedString(1276644303))) = String.Empty Then
                  html &= StringResources.GetCachedString(1276866405) & rs.Value(StringResources.GetCachedString(1276644303)) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135)
               Else
                  html &= StringResources.GetCachedString(1276644990)
               End If

               html &= StringResources.GetCachedString(1276679867) & NORRARA.Formatacao.FormataData( _
                                          If(rs.ValueDate(StringResources.GetCachedString(1276822729)) <= #1/1/1753#, VB.Today, rs.ValueDate(StringResources.GetCachedString(1276822729))), 5) & _
                                          StringResources.GetCachedString(1276644135)

               ' Eighty spaces push the signature area toward the right side of the line.
               html &= VB.Space(80)

               If includeSignerName Then
                  ' The signer name is padded through the same 40-character mask as the underscore
                  ' line, so both variants occupy similar width.
                  html &= NORRARA.Formatacao.FormatEx(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214)), New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                                   False, True, False, False)
               Else
                  html &= New String("_"c, 40)
               End If

               ' The closing string is appended only if the trimmed text does not already end with
               ' it, preventing a doubled terminator.
               html &= If(VB.Right(VB.Trim(html), 1) <> StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276641373), String.Empty) & _
                       StringResources.GetCachedString(1276644990)

               ' A 134-dot rule marks the cut line between copies.
               html &= New String("."c, 134) & StringResources.GetCachedString(1276644135)

            Next

            ' Printer control codes are prefixed once to the whole text, not per copy, and only
            ' when useTextPrinterCodes is set.
            If useTextPrinterCodes Then html = _printer.LinhaNormal & _printer.Compactado & html

         End If

         rs = Nothing

         Return html

      Catch excErro As Exception
         ' Errors are shown to the user here rather than rethrown, and the caller just receives an
         ' empty string.
         NORRARA.Geral.ExibeErros(excErro)
         Return String.Empty
      End Try

   End Function

End Class
