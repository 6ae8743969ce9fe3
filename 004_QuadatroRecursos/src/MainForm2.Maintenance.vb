' Runs a one-pass maintenance routine over the application database from a MainForm2 event
' handler. It writes missing seed rows, then downloads an XML document and loads two of its
' sections into tables. It then stores registry entries and numeric values and rewrites fixed rows
' in two further tables. Next it backfills a code resolved through the EnderecoService on
' qualifying rows, and finally calls ApplyDatabaseUpdate. Every database call goes through
' AppSession.GetDatabase(), and all table, field, criteria and SQL text comes from
' StringResources.GetCachedString; the table list read near the start decides which optional
' blocks run. The form, its controls and the cursor are locked for the whole run and restored in a
' Finally block.
Imports NORRARA

Partial Public NotInheritable Class MainForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Neither sender nor e is read, so the routine behaves the same whichever control raises it.
    ''' The steps run strictly in sequence inside this one call. An exception from any database or
    ''' network call ends the run at that point and skips every later step, including
    ''' ApplyDatabaseUpdate, while the Finally block still restores the form.
    ''' </summary>
    Private Sub RunDatabaseMaintenance(sender As System.Object, e As System.EventArgs)

        ' Holds one numbered child element at a time while each downloaded section is walked. It
        ' is trimmed, so a child that holds only whitespace counts as empty and ends its loop.
        Dim itemXml As String

        ' Filled by TBExecutaSql for the two query-driven loops. It is set back to Nothing after
        ' each use, so the second query starts from a cleared variable.
        Dim records As Dados.Recordset = Nothing

        ' Short counter shared by both XML loops. It is reset to 0 before each loop and tested
        ' against 500 after each increment, so each section yields at most 501 items, numbered 0
        ' through 500.
        Dim index As Short

        ' Read once, before any optional block. A block guarded by tableNames.Contains is skipped
        ' when its name is absent from this array. The array is not read again, so a table that
        ' appears later in the run is not seen by these checks.
        Dim tableNames() As String

        ' Per-row result of the two EnderecoService lookups in the final loop. It is reset to 0
        ' for each qualifying row, and only a positive value leads to an update.
        Dim codigoIbge As Integer

        ' Holds the whole downloaded reply. Both sections are cut from it before it is cleared.
        Dim updateXml As String

        ' Second section cut from the download. It feeds the loop that writes a base row per item
        ' plus up to three optional numeric fields.
        Dim rangesXml As String

        ' First section cut from the download. Its numbered children feed the loop that writes
        ' three fields per item.
        Dim statesXml As String

        ' Built once per item in the third optional update. The same criteria text then serves
        ' both the read through TBLerCampoTabela and the write that may follow it.
        Dim whereClause As String

        ' Stays Nothing and is passed to both Visual.Forms.Cursor calls, so setting the wait
        ' cursor and restoring it address the same target.
        Dim cursorForm As System.Windows.Forms.Form

        ' Passed to SetControlsEnabled as False before the work and as True in the Finally block.
        Dim controlsEnabled As Boolean

        ' Receives four fields from the string resources and is then handed to SaveEndereco inside
        ' the first guarded block.
        Dim address As Enderecos.DadosEndereco = Nothing

        ' The form, the cursor and the controls are locked before the Try, and each lock is undone
        ' in the Finally block. While tables are being rewritten the user cannot start a second
        ' run or edit data through this form.
        Me.Enabled = False

        cursorForm = Nothing
        Visual.Forms.Cursor(Cursors.WaitCursor, cursorForm)

        controlsEnabled = False
        SetControlsEnabled(controlsEnabled)

        ' Lets the disabled state and the wait cursor repaint before the long synchronous work
        ' that follows holds the message loop.
        Application.DoEvents()

        ' No Catch follows. An exception still reaches the caller after the Finally block has
        ' re-enabled the form, and the completion messages after End Try are then not shown.
        Try


        ' Seed pattern used throughout. TBRegistroExiste is asked first, and TBGravaRegistro runs
        ' only when it reports no match, so a repeated run does not write the seed again. Every
        ' TBRegistroExiste call in this routine passes the same resource string as its last
        ' argument.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276675641), StringResources.GetCachedString(1276792742), True, StringResources.GetCachedString(1276682617)) Then

            ' Field names and values are parallel arrays: the value at each index is written to
            ' the field at the same index, so adding a field means adding its value at the
            ' matching position. Every TBGravaRegistro call here passes the same two resource
            ' strings after the criteria.
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276675641), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276645214)}, New Object() {1, StringResources.GetCachedString(1276961048)}, StringResources.GetCachedString(1276792742), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)

        End If

        ' DBRetornaListaTabelas is called once on the connection. The result is tested with the
        ' Enumerable.Contains extension, which uses the default string comparer, so a name must
        ' match exactly, including letter case.
        tableNames = AppSession.GetDatabase().Conexao.DBRetornaListaTabelas()

        If tableNames.Contains(StringResources.GetCachedString(1276961133)) Then
            ' The criteria end with the number returned by EnderecoService.GetCodigoNumerico for
            ' id 1, type Filial and record type Principal, converted with CStr. The save below
            ' takes its entity id from CInt of a resource string instead of that number.
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276647789), StringResources.GetCachedString(1276644309) & CStr(EnderecoService.GetCodigoNumerico(1, EnderecoService.TipoEntidade.Filial, EnderecoService.TipoRegistro.Principal)), True, StringResources.GetCachedString(1276682617)) Then
                ' Only CEP, Cidade, UF and Pais are assigned before the save.
                address.CEP = StringResources.GetCachedString(1276961088)
                address.Cidade = StringResources.GetCachedString(1276961107)
                address.UF = StringResources.GetCachedString(1276964519)
                address.Pais = StringResources.GetCachedString(1276939086)
                ' The address is saved through the EnderecoService reached from the session field
                ' values. It is not written with TBGravaRegistro like the other seeds.
                AppSession.Session.FieldValues.GetEnderecoService().SaveEndereco(EnderecoService.TipoEntidade.Filial, CInt(StringResources.GetCachedString(1276651315)), address, EnderecoService.TipoRegistro.Principal)
            End If
        End If

        ' This seed is not guarded by the table list, so it is attempted on every run. Its
        ' existence check decides alone whether the four-field row is written.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276644517), String.Empty, True, StringResources.GetCachedString(1276682617)) Then
            ' The fourth value is the enum member UserRole.Mestre, boxed into the Object array
            ' next to two strings and the integer 1.
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276644517), New String() {StringResources.GetCachedString(1276644496), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276951549), StringResources.GetCachedString(1276964524)}, New Object() {StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276964482), 1, UserRole.Mestre}, StringResources.GetCachedString(1276964503), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
        End If

        If tableNames.Contains(StringResources.GetCachedString(1276643783)) Then
            ' Runs only when its table appears in the list read above. Otherwise the whole
            ' check-and-write pair is skipped without touching the database.
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276706590), String.Empty, True, StringResources.GetCachedString(1276682617)) Then
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276706590), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276964583), StringResources.GetCachedString(1276964600)}, New Object() {1, StringResources.GetCachedString(1276964559), 1, 1}, StringResources.GetCachedString(1276792742), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            End If
        End If

        If tableNames.Contains(StringResources.GetCachedString(1276646650)) Then
            ' One existence check guards three writes. When it finds a match, none of the three is
            ' written; when it finds none, all three are written in order, each under its own
            ' criteria.
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276730715), String.Empty, True, StringResources.GetCachedString(1276682617)) Then
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276730715), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276964386), StringResources.GetCachedString(1276964401)}, New Object() {StringResources.GetCachedString(1276964368), StringResources.GetCachedString(1276964376), 1, 1}, StringResources.GetCachedString(1276964475), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
                ' Unlike the first of the three rows, which sets its two numeric fields to 1, this
                ' row and the next set them to 0.
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276730715), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276964386), StringResources.GetCachedString(1276964401)}, New Object() {StringResources.GetCachedString(1276964424), StringResources.GetCachedString(1276964438), 0, 0}, StringResources.GetCachedString(1276964776), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276730715), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276964386), StringResources.GetCachedString(1276964401)}, New Object() {StringResources.GetCachedString(1276842564), StringResources.GetCachedString(1276964799), 0, 0}, StringResources.GetCachedString(1276964761), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            End If
        End If

        ' These two TBAlteraRegistro calls run on every invocation. They pass identical second and
        ' third arguments to two different tables and are not guarded by the table list.
        AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276938390), StringResources.GetCachedString(1276964847), StringResources.GetCachedString(1276964863), True, String.Empty)
        AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276647789), StringResources.GetCachedString(1276964847), StringResources.GetCachedString(1276964863), True, String.Empty)

        ' The address is a resource prefix joined to a session value read through
        ' FieldValues.GetValue. The second argument is omitted, so its declared default applies.
        ' The whole reply is held as one string until both sections have been cut from it.
        updateXml = Rede.HttpTCP.DownloadString(StringResources.GetCachedString(1276964809) & AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743)), , -1, False, String.Empty, Nothing)

        ' LerTagXml is called with CurrentCultureIgnoreCase, so tag names match in any letter
        ' case. An empty result skips this section's loop entirely.
        statesXml = XHtml.LerTagXml(StringResources.GetCachedString(1276902419), updateXml, StringComparison.CurrentCultureIgnoreCase)
        If statesXml <> String.Empty Then

            index = 0

            Do

                ' Child tag names are the resource prefix followed by the index: index 0 reads
                ' prefix & "0", and index 12 reads prefix & "12". The loop stops at the first
                ' missing or blank child, so numbering must run without gaps from 0; after a gap
                ' every later item is ignored.
                itemXml = Trim(XHtml.LerTagXml(StringResources.GetCachedString(1276964667) & CType(index, String), statesXml, StringComparison.CurrentCultureIgnoreCase))
                If itemXml = String.Empty Then
                    Exit Do
                End If

                ' Three fields are written per item: the code in upper case, a name as read, and a
                ' number parsed with Val. Val reads leading digits and gives 0 when there are
                ' none, so "27x" becomes 27 and "" becomes 0. The criteria embed the same
                ' uppercased code after ProcessaApostrofe, so codes that differ only in letter
                ' case map to the same criteria.
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276651162), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276651124)}, New Object() {UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276964611), itemXml, StringComparison.CurrentCultureIgnoreCase)), XHtml.LerTagXml(StringResources.GetCachedString(1276649654), itemXml, StringComparison.CurrentCultureIgnoreCase), Val(XHtml.LerTagXml(StringResources.GetCachedString(1276964620), itemXml, StringComparison.CurrentCultureIgnoreCase))}, StringResources.GetCachedString(1276648071) & Dados.SqlConverte.ProcessaApostrofe(UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276964611), itemXml, StringComparison.CurrentCultureIgnoreCase))) & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)

                ' The Loop While test follows the increment. After item 500 the index becomes 501
                ' and the loop ends, so a 502nd child is never read.
                index = index + 1

            Loop While index <= 500

        End If

        ' This call runs on every run, before the second section is checked, so it takes effect
        ' even when that section turns out to be empty. The same resource string is used both as
        ' its first argument and as the tag name extracted next.
        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276645918), StringResources.GetCachedString(1276964632), False, False, False, StringResources.GetCachedString(1276647978), String.Empty)

        rangesXml = XHtml.LerTagXml(StringResources.GetCachedString(1276645918), updateXml, StringComparison.CurrentCultureIgnoreCase)
        ' The downloaded text is not read after this point. Clearing it drops the only reference
        ' this routine holds to it.
        updateXml = String.Empty

        If rangesXml <> String.Empty Then

            index = 0

            Do

                ' Same numbering and stop rule as the first loop, with its own tag prefix.
                itemXml = Trim(XHtml.LerTagXml(StringResources.GetCachedString(1276650656) & CType(index, String), rangesXml, StringComparison.CurrentCultureIgnoreCase))
                If itemXml = String.Empty Then
                    Exit Do
                End If

                ' The base row writes four fields: the uppercased code, the name, a second
                ' uppercased value and a Val-parsed number. The criteria join both uppercased
                ' values, each passed through ProcessaApostrofe, between resource fragments, so
                ' the row is keyed on the pair rather than on the code alone.
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276938390), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276647684), StringResources.GetCachedString(1276647708)}, New Object() {UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276964611), itemXml, StringComparison.CurrentCultureIgnoreCase)), XHtml.LerTagXml(StringResources.GetCachedString(1276649654), itemXml, StringComparison.CurrentCultureIgnoreCase), UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276651330), itemXml, StringComparison.CurrentCultureIgnoreCase)), Val(XHtml.LerTagXml(StringResources.GetCachedString(1276964730), itemXml, StringComparison.CurrentCultureIgnoreCase))}, StringResources.GetCachedString(1276648071) & Dados.SqlConverte.ProcessaApostrofe(UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276964611), itemXml, StringComparison.CurrentCultureIgnoreCase))) & StringResources.GetCachedString(1276964673) & Dados.SqlConverte.ProcessaApostrofe(UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276651330), itemXml, StringComparison.CurrentCultureIgnoreCase))) & StringResources.GetCachedString(1276964698), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)

                ' Each of the next three blocks updates one numeric field only when its tag parses
                ' to a positive number through Numeros.ValEx. A zero, negative, blank or missing
                ' tag leaves the stored value alone. These writes pass a Double array instead of
                ' an Object array.
                If Numeros.ValEx(XHtml.LerTagXml(StringResources.GetCachedString(1276964014), itemXml, StringComparison.CurrentCultureIgnoreCase)) > 0 Then

                    ' Uses the same pair of uppercased values as the base row, placed between
                    ' resource fragments that differ from the base row's. The parsed number is
                    ' computed once for the test above and again here for the write.
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276938390), New String() {StringResources.GetCachedString(1276842649)}, New Double() {Numeros.ValEx(XHtml.LerTagXml(StringResources.GetCachedString(1276964014), itemXml, StringComparison.CurrentCultureIgnoreCase))}, StringResources.GetCachedString(1276964026) & Dados.SqlConverte.ProcessaApostrofe(UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276964611), itemXml, StringComparison.CurrentCultureIgnoreCase))) & StringResources.GetCachedString(1276963978) & Dados.SqlConverte.ProcessaApostrofe(UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276651330), itemXml, StringComparison.CurrentCultureIgnoreCase))) & StringResources.GetCachedString(1276963998), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)

                End If

                If Numeros.ValEx(XHtml.LerTagXml(StringResources.GetCachedString(1276964068), itemXml, StringComparison.CurrentCultureIgnoreCase)) > 0 Then

                    ' Shares the criteria of the previous block except for its final fragment, and
                    ' it writes a different field.
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276938390), New String() {StringResources.GetCachedString(1276964080)}, New Double() {Numeros.ValEx(XHtml.LerTagXml(StringResources.GetCachedString(1276964068), itemXml, StringComparison.CurrentCultureIgnoreCase))}, StringResources.GetCachedString(1276964026) & Dados.SqlConverte.ProcessaApostrofe(UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276964611), itemXml, StringComparison.CurrentCultureIgnoreCase))) & StringResources.GetCachedString(1276963978) & Dados.SqlConverte.ProcessaApostrofe(UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276651330), itemXml, StringComparison.CurrentCultureIgnoreCase))) & StringResources.GetCachedString(1276957167), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)

                End If


                ' This third field is written only when its current value in the table is zero or
                ' less, so an existing positive value is kept. Example: the download says 5 and
                ' the table holds 3, so nothing is written; the table holds 0, so 5 is written.
                If Numeros.ValEx(XHtml.LerTagXml(StringResources.GetCachedString(1276964034), itemXml, StringComparison.CurrentCultureIgnoreCase)) > 0 Then

                    whereClause = StringResources.GetCachedString(1276964026) & Dados.SqlConverte.ProcessaApostrofe(UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276964611), itemXml, StringComparison.CurrentCultureIgnoreCase))) & StringResources.GetCachedString(1276938435) & Dados.SqlConverte.ProcessaApostrofe(UCase(XHtml.LerTagXml(StringResources.GetCachedString(1276651330), itemXml, StringComparison.CurrentCultureIgnoreCase))) & StringResources.GetCachedString(1276957167)

                    ' Reads the stored field under the whereClause built just above and parses it
                    ' with Numeros.ValEx before comparing it with 0.
                    If Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964040), StringResources.GetCachedString(1276938390), whereClause, False)) <= 0 Then

                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276938390), New String() {StringResources.GetCachedString(1276964040)}, New Double() {Numeros.ValEx(XHtml.LerTagXml(StringResources.GetCachedString(1276964034), itemXml, StringComparison.CurrentCultureIgnoreCase))}, whereClause, False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)

                    End If

                End If

                index = index + 1

            Loop While index <= 500

        End If

        ' Runs only when its table is listed. It first calls SaveRegistryEntry for 23 pairs, then
        ' SaveRegistryValue for 14 triples. Each identifier passed to SaveRegistryValue, in either
        ' position, is one that SaveRegistryEntry received as its first argument in this block.
        If tableNames.Contains(StringResources.GetCachedString(1276646352)) Then

            SaveRegistryEntry(StringResources.GetCachedString(1276964059), StringResources.GetCachedString(1276963872))
            SaveRegistryEntry(StringResources.GetCachedString(1276963889), StringResources.GetCachedString(1276963902))
            SaveRegistryEntry(StringResources.GetCachedString(1276963845), StringResources.GetCachedString(1276963859))
            SaveRegistryEntry(StringResources.GetCachedString(1276963868), StringResources.GetCachedString(1276963946))
            SaveRegistryEntry(StringResources.GetCachedString(1276963957), StringResources.GetCachedString(1276963906))
            SaveRegistryEntry(StringResources.GetCachedString(1276871532), StringResources.GetCachedString(1276963918))
            SaveRegistryEntry(StringResources.GetCachedString(1276963930), StringResources.GetCachedString(1276964259))
            SaveRegistryEntry(StringResources.GetCachedString(1276964275), StringResources.GetCachedString(1276964280))
            ' Both arguments of this entry are the same resource string.
            SaveRegistryEntry(StringResources.GetCachedString(1276964235), StringResources.GetCachedString(1276964235))
            SaveRegistryEntry(StringResources.GetCachedString(1276894417), StringResources.GetCachedString(1276964241))
            SaveRegistryEntry(StringResources.GetCachedString(1276964323), StringResources.GetCachedString(1276964328))
            SaveRegistryEntry(StringResources.GetCachedString(1276964347), StringResources.GetCachedString(1276964288))
            SaveRegistryEntry(StringResources.GetCachedString(1276964303), StringResources.GetCachedString(1276964311))
            SaveRegistryEntry(StringResources.GetCachedString(1276964131), StringResources.GetCachedString(1276964136))
            SaveRegistryEntry(StringResources.GetCachedString(1276964153), StringResources.GetCachedString(1276964103))
            SaveRegistryEntry(StringResources.GetCachedString(1276964118), StringResources.GetCachedString(1276964127))
            SaveRegistryEntry(StringResources.GetCachedString(1276964204), StringResources.GetCachedString(1276964218))
            SaveRegistryEntry(StringResources.GetCachedString(1276964178), StringResources.GetCachedString(1276964184))
            SaveRegistryEntry(StringResources.GetCachedString(1276963510), StringResources.GetCachedString(1276963519))
            SaveRegistryEntry(StringResources.GetCachedString(1276963471), StringResources.GetCachedString(1276963477))
            SaveRegistryEntry(StringResources.GetCachedString(1276679302), StringResources.GetCachedString(1276963557))
            SaveRegistryEntry(StringResources.GetCachedString(1276963569), StringResources.GetCachedString(1276963582))
            SaveRegistryEntry(StringResources.GetCachedString(1276963539), StringResources.GetCachedString(1276963544))

            ' The third argument is an integer literal; across these calls it ranges from 1 to
            ' 1000000. Several first identifiers appear with more than one second identifier, so
            ' each call is told apart by its pair, and changing one amount changes only that pair.
            SaveRegistryValue(StringResources.GetCachedString(1276964118), StringResources.GetCachedString(1276963510), 10)
            SaveRegistryValue(StringResources.GetCachedString(1276964131), StringResources.GetCachedString(1276964303), 1000)
            SaveRegistryValue(StringResources.GetCachedString(1276964059), StringResources.GetCachedString(1276679302), 1000)
            SaveRegistryValue(StringResources.GetCachedString(1276871532), StringResources.GetCachedString(1276964204), 1000)
            SaveRegistryValue(StringResources.GetCachedString(1276871532), StringResources.GetCachedString(1276963930), 1000)
            SaveRegistryValue(StringResources.GetCachedString(1276963930), StringResources.GetCachedString(1276964204), 1)
            SaveRegistryValue(StringResources.GetCachedString(1276679302), StringResources.GetCachedString(1276964118), 100)
            SaveRegistryValue(StringResources.GetCachedString(1276679302), StringResources.GetCachedString(1276963510), 1000)
            SaveRegistryValue(StringResources.GetCachedString(1276964153), StringResources.GetCachedString(1276964303), 1000000)
            SaveRegistryValue(StringResources.GetCachedString(1276964153), StringResources.GetCachedString(1276964131), 1000)
            ' The next four calls cross two first identifiers with two second identifiers: one
            ' first identifier gets 100 with each of them, and the other gets 1000 with each.
            SaveRegistryValue(StringResources.GetCachedString(1276963957), StringResources.GetCachedString(1276894417), 100)
            SaveRegistryValue(StringResources.GetCachedString(1276963868), StringResources.GetCachedString(1276894417), 1000)
            SaveRegistryValue(StringResources.GetCachedString(1276963957), StringResources.GetCachedString(1276964347), 100)
            SaveRegistryValue(StringResources.GetCachedString(1276963868), StringResources.GetCachedString(1276964347), 1000)

        End If

        ' Called on every run between the registry block and the two table blocks. It is not
        ' guarded by the table list.
        RegisterHolidays()

        ' The guard tests one table name while the writes below target another. A fixed statement
        ' runs first, then 21 three-field rows are written, then a query-driven loop runs.
        If tableNames.Contains(StringResources.GetCachedString(1276963375)) Then

            ' Runs before the writes, so they see its effects. Its second argument is False here,
            ' while the statements inside the loop below pass True.
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276963389), False, , False, String.Empty)

            ' Each row writes three string values under its own criteria. The first twelve rows
            ' use the same first value and criteria as the twelve unconditional rows of the next
            ' guarded block; only the second value differs, so a change to one list's keys is not
            ' carried into the other.
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276963442), StringResources.GetCachedString(1276648305)}, StringResources.GetCachedString(1276963453), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276963404), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276792742), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276649934), StringResources.GetCachedString(1276963758), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963713), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963728), StringResources.GetCachedString(1276963736), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963822), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963833), StringResources.GetCachedString(1276963777), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963619), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963634), StringResources.GetCachedString(1276963642), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963600), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963683), StringResources.GetCachedString(1276963691), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963655), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963670), StringResources.GetCachedString(1276963678), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963004), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276962959), StringResources.GetCachedString(1276962967), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963056), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963011), StringResources.GetCachedString(1276963019), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963031), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276962854), StringResources.GetCachedString(1276962863), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276962837), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276962917), StringResources.GetCachedString(1276962930), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963242), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963258), StringResources.GetCachedString(1276963203), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963217), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963297), StringResources.GetCachedString(1276963310), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963273), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963289), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963110), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            ' This row and the last one use a different resource for the third value than most
            ' rows, and the row with the 1276651315 third value differs again.
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963126), StringResources.GetCachedString(1276963135), StringResources.GetCachedString(1276648305)}, StringResources.GetCachedString(1276963091), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963171), StringResources.GetCachedString(1276963176), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276963195), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276963147), StringResources.GetCachedString(1276963152), StringResources.GetCachedString(1276651315)}, StringResources.GetCachedString(1276966580), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276966532), StringResources.GetCachedString(1276966541), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276966638), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276966654), StringResources.GetCachedString(1276966599), StringResources.GetCachedString(1276649934)}, StringResources.GetCachedString(1276966615), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698142), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276963359)}, New String() {StringResources.GetCachedString(1276966439), StringResources.GetCachedString(1276888350), StringResources.GetCachedString(1276648305)}, StringResources.GetCachedString(1276966444), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)

            ' TBExecutaSql fills records and returns a count, and the loop runs only when that
            ' count is positive. For each row, two fields go through Val and then CStr before
            ' being spliced into the statement, so only a numeric value reaches the SQL text: "42"
            ' gives "42", and "abc" gives "0".
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276966460), records, , True, String.Empty, False) > 0 Then
                While Not records.EOF
                    AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276966824) & CStr(Val(records.Value(StringResources.GetCachedString(1276966801)))) & StringResources.GetCachedString(1276966884) & CStr(Val(records.Value(StringResources.GetCachedString(1276644844)))), True, , False, String.Empty)
                    records.MoveNext()
                End While
            End If
            ' Releases the recordset reference before the variable is reused by the final query.
            records = Nothing

        End If

        ' Same shape as the previous table block: a fixed statement first, then twelve two-field
        ' rows, then three more rows when the feature flag is on.
        If tableNames.Contains(StringResources.GetCachedString(1276966850)) Then

            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276966861), False, , False, String.Empty)

            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276963442)}, StringResources.GetCachedString(1276963453), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276966696)}, StringResources.GetCachedString(1276792742), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276649934), StringResources.GetCachedString(1276966659)}, StringResources.GetCachedString(1276963713), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276963728), StringResources.GetCachedString(1276966684)}, StringResources.GetCachedString(1276963822), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276963833), StringResources.GetCachedString(1276966773)}, StringResources.GetCachedString(1276963619), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276963634), StringResources.GetCachedString(1276966737)}, StringResources.GetCachedString(1276963600), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276963683), StringResources.GetCachedString(1276966053)}, StringResources.GetCachedString(1276963655), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276963670), StringResources.GetCachedString(1276966023)}, StringResources.GetCachedString(1276963004), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276962959), StringResources.GetCachedString(1276843562)}, StringResources.GetCachedString(1276963056), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276963011), StringResources.GetCachedString(1276966114)}, StringResources.GetCachedString(1276963031), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276962854), StringResources.GetCachedString(1276966143)}, StringResources.GetCachedString(1276962837), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276962917), StringResources.GetCachedString(1276965932)}, StringResources.GetCachedString(1276963242), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)

            ' IsEnabled() takes no arguments here. When it returns False these three rows are not
            ' written, and nothing in this routine removes them if they already exist.
            If AppSession.Session.FeatureFlags.IsEnabled() Then
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276965902), StringResources.GetCachedString(1276965911)}, StringResources.GetCachedString(1276966000), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276965952), StringResources.GetCachedString(1276965961)}, StringResources.GetCachedString(1276965975), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689097), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351)}, New String() {StringResources.GetCachedString(1276966311), StringResources.GetCachedString(1276966316)}, StringResources.GetCachedString(1276966281), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            End If

        End If

        ' Walks every row returned by the query, with the progress popup sized from
        ' records.RecordCount. Update is called once per row whether the row qualifies or not, so
        ' the number of Update calls equals the record count.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276966297), records, , False, String.Empty, False) > 0 Then
            AppSession.ProgressPopup.Show(records.RecordCount, String.Empty, String.Empty, True, True)
            While Not records.EOF
                ' A row qualifies when one field, trimmed, is blank or, also lower-cased, equals
                ' one of two resource strings, and when a matching row exists in a second table.
                ' Those criteria join the trimmed first field, the digits-only second field from
                ' Formatacao.So_Numeros and the trimmed third field. Or does not short-circuit, so
                ' all three comparisons run; AndAlso means the existence query runs only for rows
                ' that pass them.
                If (Trim(CStr(records.Value(StringResources.GetCachedString(1276647684)))) = String.Empty Or LCase(Trim(CStr(records.Value(StringResources.GetCachedString(1276647684))))) = StringResources.GetCachedString(1276966162) Or LCase(Trim(CStr(records.Value(StringResources.GetCachedString(1276647684))))) = StringResources.GetCachedString(1276966171)) AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276647789), StringResources.GetCachedString(1276966241) & Dados.SqlConverte.ProcessaApostrofe(Trim(CStr(records.Value(StringResources.GetCachedString(1276647716))))) & StringResources.GetCachedString(1276966215) & Formatacao.So_Numeros(CStr(records.Value(StringResources.GetCachedString(1276647729))), False) & StringResources.GetCachedString(1276966234) & Dados.SqlConverte.ProcessaApostrofe(Trim(CStr(records.Value(StringResources.GetCachedString(1276647743))))) & StringResources.GetCachedString(1276965544), True, StringResources.GetCachedString(1276682617)) Then
                    ' Reset for each qualifying row, so a code found for an earlier row never
                    ' carries over.
                    codigoIbge = 0
                    If Trim(CStr(records.Value(StringResources.GetCachedString(1276647716)))) <> String.Empty Then
                        ' The city-and-UF lookup runs only when the city is not blank.
                        codigoIbge = AppSession.Session.FieldValues.GetEnderecoService().GetCodigoIbgeByCidadeUf(LCase(Trim(CStr(records.Value(StringResources.GetCachedString(1276647716))))), UCase(Trim(CStr(records.Value(StringResources.GetCachedString(1276647743))))), True)
                    End If
                    ' Fallback: when the name lookup was skipped or returned zero or less, the
                    ' code is resolved from the digits of the second field. Example: a blank first
                    ' field leaves the code at 0, so ResolveCodigoIbgeByCep is asked; if that also
                    ' returns 0, the row is left unchanged.
                    If codigoIbge <= 0 Then
                        codigoIbge = AppSession.Session.FieldValues.GetEnderecoService().ResolveCodigoIbgeByCep(Formatacao.So_Numeros(CStr(records.Value(StringResources.GetCachedString(1276647729))), False), True)
                    End If
                    ' Only a positive code is written. The statement inserts the code through CStr
                    ' and reuses the same three-part criteria as the existence check, with the
                    ' same escaping and digit stripping.
                    If codigoIbge > 0 Then
                        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276965414) & CStr(codigoIbge) & StringResources.GetCachedString(1276965385) & Dados.SqlConverte.ProcessaApostrofe(Trim(CStr(records.Value(StringResources.GetCachedString(1276647716))))) & StringResources.GetCachedString(1276966215) & Formatacao.So_Numeros(CStr(records.Value(StringResources.GetCachedString(1276647729))), False) & StringResources.GetCachedString(1276966234) & Dados.SqlConverte.ProcessaApostrofe(Trim(CStr(records.Value(StringResources.GetCachedString(1276647743))))) & StringResources.GetCachedString(1276965544), True, , False, String.Empty)
                    End If
                End If
                AppSession.ProgressPopup.Update(-1, String.Empty, False)
                records.MoveNext()
            End While
            ' Runs only when the query returned rows, matching the Show call above.
            AppSession.ProgressPopup.Hide(True)
        End If
        ' Clears the recordset reference once the final loop has finished.
        records = Nothing

        ' Last step inside the Try, so it runs only when every earlier step completed without an
        ' exception.
        ApplyDatabaseUpdate()

        Finally
        ' The Finally block undoes each lock taken before the Try and runs even when an exception
        ' is propagating.
        Me.Enabled = True

        cursorForm = Nothing
        ' Passing Nothing as the cursor with the same Nothing form variable is the counterpart of
        ' the wait-cursor call made at the start.
        Visual.Forms.Cursor(Nothing, cursorForm)

        controlsEnabled = True
        SetControlsEnabled(controlsEnabled)
        End Try

        ' Lets the re-enabled form and the restored cursor repaint before a modal message box can
        ' appear.
        Application.DoEvents()

        ' Shown only while the form is visible, so a run with the form hidden finishes without
        ' this message.
        If Me.Visible Then
            Geral.MsgBox(StringResources.GetCachedString(1276965489), MsgBoxStyle.Information, String.Empty)
        End If

        ' Independent of visibility: shown whenever AppSession.ActiveHandle is set, with GetName()
        ' placed between two resource fragments.
        If AppSession.ActiveHandle IsNot Nothing Then
            Geral.MsgBox(StringResources.GetCachedString(1276965812) & AppSession.ActiveHandle.GetName() & StringResources.GetCachedString(1276965887), MsgBoxStyle.Information, String.Empty)
        End If
    End Sub

End Class
