<System.Security.SecuritySafeCritical>
Partial Public NotInheritable Class FiscalTextWriter

    ''' <summary>
    ''' Builds the full invoice text, taking versionText as given. doc is ByRef and its StatusFlag
    ''' is reset. The result is an empty string when the well-formedness or schema check fails, with
    ''' errorMessage set.
    ''' </summary>
    Public Shared Function BuildDocumentText(ByRef doc As Document, ByRef errorMessage As String, ByVal versionText As String) As String
        ' Every element is appended to this one builder in output order. Nothing leaves the method
        ' until the text is complete and has been checked at the end, so moving an Append call
        ' moves its element in the result. The resource ids passed to GetCachedString are shared
        ' across the file. The same id often opens or closes several different elements, so
        ' changing one cached string changes every element built from it.
        Dim sb As New System.Text.StringBuilder()
        ' i is the index for both the item loop and the installment loop. The installment loop
        ' starts it again from 0, and primaryInstallment copies its value there, so i carries no
        ' meaning from one loop into the other.
        Dim i As Integer
        ' Scratch value reused for the item FullDescription, several carrier and volume fields,
        ' and the Contact and Operator names near the end. Each use assigns it before reading it,
        ' so no value carries over from one block to the next.
        Dim text As String
        ' -1 means no primary installment. It is set only in the installment loop, which runs only
        ' for non-Consumidor documents with installments, so the primary-installment block is
        ' never written for Consumidor emission.
        Dim primaryInstallment As Integer = -1
        ' These two opening strings take no document data and must stay first, because the
        ' finished text is checked as a whole at the end and any element written before them would
        ' change its structure.
        sb.Append(StringResources.GetCachedString(1276404032))
        sb.Append(StringResources.GetCachedString(1276407474))
        ' Issuer is concatenated as given, with no CleanText and no trimming, unlike AccessKey two
        ' lines below. Under VB string concatenation a Nothing Issuer gives an empty value instead
        ' of an error.
        sb.Append(StringResources.GetCachedString(1276407525) & doc.Header.Identity.Issuer & StringResources.GetCachedString(1276407551))
        sb.Append(StringResources.GetCachedString(1276407510))
        ' Series is a Short, so CStr gives plain digits with no padding. The NFP and generic
        ' reference blocks later reuse this same tag pair for the UF code parsed from Ordinal.
        sb.Append(StringResources.GetCachedString(1276407330) & CStr(doc.Header.Series) & StringResources.GetCachedString(1276407342))
        ' Number passes through ImpZeros with width 8 and the same three trailing flags that every
        ' ImpZeros call in this builder uses.
        sb.Append(StringResources.GetCachedString(1276407355) & NORRARA.Formatacao.ImpZeros(CStr(doc.Header.Number), 8, False, True, False) & StringResources.GetCachedString(1276407303))
        ' AccessKey goes through CleanText with all four flags False. Every cleaned field in this
        ' file uses that same call shape.
        sb.Append(StringResources.GetCachedString(1276407312) & NfceUtilities.CleanText(doc.Header.AccessKey, False, False, False, False) & StringResources.GetCachedString(1276407394))
        ' Model is written from the Short field. The item loop reads the same value again, where a
        ' Model of 65 together with a Homologacao DocumentModel replaces the first item's cleaned
        ' Ncm, and GetModelKind maps it to a document kind.
        sb.Append(StringResources.GetCachedString(1276407405) & CStr(doc.Header.Model) & StringResources.GetCachedString(1276407417))
        ' Trim and UCase each return an empty string for Nothing, so a missing StateCode writes an
        ' empty element rather than failing. Example: " ab " is written as "AB".
        sb.Append(StringResources.GetCachedString(1276407370) & UCase(Trim(doc.Header.StateCode)) & StringResources.GetCachedString(1276407380))
        ' Environment is an Integer written with CStr and no range check, so any value the caller
        ' sets reaches the text as it is.
        sb.Append(StringResources.GetCachedString(1276407719) & CStr(doc.Header.Environment) & StringResources.GetCachedString(1276407731))
        ' IssueDate and the IssueTime string are combined by Formata_DataHoraUTC. IssueTime is
        ' passed without trimming.
        sb.Append(StringResources.GetCachedString(1276407740) & NORRARA.Formatacao.Formata_DataHoraUTC(doc.Header.IssueDate, doc.Header.IssueTime) & StringResources.GetCachedString(1276407694))
        ' Dates at or before the minimum sentinel count as unset, so no cancellation timestamp is
        ' written for them.
        If doc.Header.CancelDate > #1/1/1753# Then
            ' CancelTime is passed untrimmed, paired with CancelDate, through the same helper as
            ' the issue timestamp.
            sb.Append(StringResources.GetCachedString(1276407705) & NORRARA.Formatacao.Formata_DataHoraUTC(doc.Header.CancelDate, doc.Header.CancelTime) & StringResources.GetCachedString(1276407790))
        End If
        ' The flag is inverted. An online document writes 0 and an offline one writes 1. The
        ' compact builder writes this element with the same inversion.
        sb.Append(StringResources.GetCachedString(1276407804) & CStr(If(doc.Header.IsOnline, 0, 1)) & StringResources.GetCachedString(1276407753))
        ' Country is checked before state, so a receiver in another country gets 3 even when the
        ' state names match. Same country with a different state gives 2, and same country and
        ' state gives 1.
        Dim destinationKind As Integer = 1
        ' destinationKind keeps its starting value of 1 unless one of these two comparisons finds
        ' a difference. Example: sender and receiver in the same country with different State
        ' strings give 2, and different CountryCode values give 3 whatever the states are.
        If doc.Sender.Address.CountryCode <> doc.Receiver.Address.CountryCode Then
            destinationKind = 3
        ElseIf doc.Sender.Address.State <> doc.Receiver.Address.State Then
            destinationKind = 2
        End If
        ' The written value is always one of 1, 2 or 3, because no other value is ever assigned to
        ' destinationKind.
        sb.Append(StringResources.GetCachedString(1276407771) & CStr(destinationKind) & StringResources.GetCachedString(1276407594))
        ' The header Revision appears once here. The compact builder writes it inside every item
        ' and again after its billing block.
        sb.Append(StringResources.GetCachedString(1276407610) & CStr(doc.Header.Revision) & StringResources.GetCachedString(1276407557))
        ' ProcessingMode values outside 1 to 4 are written as ProcessingKind.Normal.
        sb.Append(StringResources.GetCachedString(1276407573) & CStr(CInt(If(doc.Header.ProcessingMode < 1 OrElse doc.Header.ProcessingMode > 4, ProcessingKind.Normal, doc.Header.ProcessingMode))) & StringResources.GetCachedString(1276407655))
        ' Situation is written here as its plain integer. The compact builder writes one of two
        ' constants for the same element instead.
        sb.Append(StringResources.GetCachedString(1276407670) & CStr(CInt(doc.Header.Situation)) & StringResources.GetCachedString(1276407617))
        sb.Append(StringResources.GetCachedString(1276407633) & CStr(doc.Header.Purpose) & StringResources.GetCachedString(1276407645))
        ' These enum fields are each written as their integer through CInt with no check, so a
        ' value that is not a defined member still reaches the text as its number.
        sb.Append(StringResources.GetCachedString(1276406958) & CStr(CInt(doc.Header.DocumentModel)) & StringResources.GetCachedString(1276406968))
        sb.Append(StringResources.GetCachedString(1276406923) & CStr(CInt(doc.Header.OperationType)) & StringResources.GetCachedString(1276406938))
        sb.Append(StringResources.GetCachedString(1276407018) & CStr(CInt(doc.Header.IssuanceKind)) & StringResources.GetCachedString(1276407035))
        sb.Append(StringResources.GetCachedString(1276406985) & CStr(CInt(doc.Header.TaxRegime)) & StringResources.GetCachedString(1276407001))
        ' The fixed summary element is written only when ShowSummary is UseDefault, TaxRegime is
        ' 2, 3, 4 or 9, and either the current date is on or after the fixed cutoff or the model
        ' is Homologacao. Otherwise only an explicit True or False writes the element, and
        ' UseDefault writes nothing.
        If doc.Header.ShowSummary = TriState.UseDefault AndAlso {2, 3, 4, 9}.Contains(CInt(doc.Header.TaxRegime)) AndAlso (Now.Date >= #9/1/2021# OrElse doc.Header.DocumentModel = DocumentModelKind.Homologacao) Then
            ' Under the default rule this fixed element is written with no value taken from the
            ' document.
            sb.Append(StringResources.GetCachedString(1276406830))
        Else
            Select Case doc.Header.ShowSummary
                Case TriState.True, TriState.False
                    ' True and False share one tag pair and differ only in the constant placed
                    ' between the tags.
                    sb.Append(StringResources.GetCachedString(1276406797) & If(doc.Header.ShowSummary = TriState.True, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305)) & StringResources.GetCachedString(1276406881))
            End Select
        End If
        ' doc is a Structure passed ByRef, so this also resets the caller's StatusFlag. The
        ' element below therefore always carries Nenhum, whatever the caller had set.
        doc.Header.StatusFlag = StatusKind.Nenhum
        sb.Append(StringResources.GetCachedString(1276406906) & CStr(CInt(doc.Header.StatusFlag)) & StringResources.GetCachedString(1276406858))
        ' versionText is neither trimmed nor cleaned. Under VB concatenation a Nothing value gives
        ' an empty element.
        sb.Append(StringResources.GetCachedString(1276406875) & versionText & StringResources.GetCachedString(1276407211))
        ' The receipt timestamp and status are written only for a non-Normal Situation.
        If doc.Header.Situation <> Situation.Normal Then
            ' The receipt timestamp is formatted by the same helper as the issue and cancellation
            ' timestamps.
            sb.Append(StringResources.GetCachedString(1276407224) & NORRARA.Formatacao.Formata_DataHoraUTC(doc.Header.Receipt.Data, doc.Header.Receipt.Hora) & StringResources.GetCachedString(1276407179))
            ' Receipt.Status is a free string appended raw.
            sb.Append(StringResources.GetCachedString(1276407195) & doc.Header.Receipt.Status & StringResources.GetCachedString(1276407269))
        End If
        ' A null or empty Items array skips referenced documents entirely.
        If doc.Header.Items IsNot Nothing AndAlso doc.Header.Items.Count() > 0 Then
            ' Items holds Product structures, so each refItem is a copy and nothing done to it
            ' here changes doc.
            For Each refItem As Product In doc.Header.Items
                ' Every reference item gets this opening string and the closing string after the
                ' branches, even when no branch writes anything between them.
                sb.Append(StringResources.GetCachedString(1276407284))
                ' A non-empty Code wins over every other field. Only then is Kind checked, to
                ' choose the CTe element over the generic one.
                If refItem.Code <> String.Empty Then
                    ' Kind is read only in this Code branch and in the NFP test below. The generic
                    ' branch ignores it.
                    If refItem.Kind = DocumentType.TipoCTe Then
                        sb.Append(StringResources.GetCachedString(1276407238) & refItem.Code & StringResources.GetCachedString(1276407249))
                    Else
                        sb.Append(StringResources.GetCachedString(1276407073) & refItem.Code & StringResources.GetCachedString(1276407088))
                    End If
                ElseIf refItem.Quantity > 0 And refItem.Kind = DocumentType.TipoNFP Then
                    sb.Append(StringResources.GetCachedString(1276407040))
                    ' ParseUfCode turns Ordinal into a code before CStr. This reuses the tag pair
                    ' the header Series uses.
                    sb.Append(StringResources.GetCachedString(1276407330) & CStr(NfceUtilities.ParseUfCode(refItem.Ordinal)) & StringResources.GetCachedString(1276407342))
                    ' Two-digit year followed by the month, each through ImpZeros with width 2.
                    ' Example: a date in 2024 gives "24" from Right before the month is added.
                    sb.Append(StringResources.GetCachedString(1276407059) & NORRARA.Formatacao.ImpZeros(Right(CStr(Year(refItem.Date)), 2), 2, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(Month(refItem.Date)), 2, False, True, False) & StringResources.GetCachedString(1276407068))
                    ' A Lot longer than 11 characters uses the tag pair the notes loop uses for
                    ' values over 11. Otherwise it uses the 11-or-fewer pair.
                    If Len(refItem.Lot) > 11 Then
                        ' Example: a Lot of 12 characters takes this pair, while one of exactly 11
                        ' characters takes the pair below.
                        sb.Append(StringResources.GetCachedString(1276407150) & refItem.Lot & StringResources.GetCachedString(1276407163))
                    Else
                        sb.Append(StringResources.GetCachedString(1276407109) & refItem.Lot & StringResources.GetCachedString(1276407121))
                    End If
                    ' A blank Manufacturer falls back to a fixed constant.
                    sb.Append(StringResources.GetCachedString(1276406434) & If(Trim(refItem.Manufacturer) = String.Empty, StringResources.GetCachedString(1276379371), refItem.Manufacturer) & StringResources.GetCachedString(1276406441))
                    sb.Append(StringResources.GetCachedString(1276406453))
                    ' Unit goes through Numeros.Val and CStr here, so the NFP block writes a
                    ' number. The generic block writes Unit as text, or the header StateCode when
                    ' Unit is blank.
                    sb.Append(StringResources.GetCachedString(1276407370) & CStr(NORRARA.Numeros.Val(refItem.Unit)) & StringResources.GetCachedString(1276407380))
                    ' Quantity is an Integer, written with CStr and no decimal places.
                    sb.Append(StringResources.GetCachedString(1276407719) & CStr(refItem.Quantity) & StringResources.GetCachedString(1276407731))
                    sb.Append(StringResources.GetCachedString(1276406409))
                ElseIf refItem.Quantity > 0 Then
                    ' The generic block is taken for any Kind other than TipoNFP once Code is
                    ' empty and Quantity is positive, TipoCTe included.
                    sb.Append(StringResources.GetCachedString(1276406425))
                    sb.Append(StringResources.GetCachedString(1276407330) & CStr(NfceUtilities.ParseUfCode(refItem.Ordinal)) & StringResources.GetCachedString(1276407342))
                    sb.Append(StringResources.GetCachedString(1276407059) & NORRARA.Formatacao.ImpZeros(Right(CStr(Year(refItem.Date)), 2), 2, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(Month(refItem.Date)), 2, False, True, False) & StringResources.GetCachedString(1276407068))
                    ' Unlike the NFP branch, Lot always uses the over-11 tag pair here, whatever
                    ' its length.
                    sb.Append(StringResources.GetCachedString(1276407150) & refItem.Lot & StringResources.GetCachedString(1276407163))
                    ' A Nothing or blank Description falls back to a fixed constant. Otherwise it
                    ' is written trimmed.
                    sb.Append(StringResources.GetCachedString(1276407405) & If(refItem.Description Is Nothing OrElse refItem.Description.Trim().Length = 0, StringResources.GetCachedString(1277098514), refItem.Description.Trim()) & StringResources.GetCachedString(1276407417))
                    ' A blank Unit falls back to the header StateCode.
                    sb.Append(StringResources.GetCachedString(1276407370) & If(Trim(refItem.Unit) = String.Empty, doc.Header.StateCode, refItem.Unit) & StringResources.GetCachedString(1276407380))
                    ' Same Quantity element and the same Integer formatting as in the NFP block.
                    sb.Append(StringResources.GetCachedString(1276407719) & CStr(refItem.Quantity) & StringResources.GetCachedString(1276407731))
                    sb.Append(StringResources.GetCachedString(1276406507))
                End If
                ' Closes the wrapper opened at the top of this loop body, so every reference item
                ' produces one balanced pair.
                sb.Append(StringResources.GetCachedString(1276406522))
            Next
        End If
        ' Two fixed strings with no document data sit between the reference items and the sender
        ' name.
        sb.Append(StringResources.GetCachedString(1276406469))
        sb.Append(StringResources.GetCachedString(1276406486))
        ' Company senders and individual senders use different elements for the same Name.
        If doc.Sender.IsCompany Then
            ' The same two tag pairs recur for receiver names, for notes of each length, for
            ' carrier plates and for AdditionalInfo1.
            sb.Append(StringResources.GetCachedString(1276407109) & doc.Sender.Name & StringResources.GetCachedString(1276407121))
        Else
            sb.Append(StringResources.GetCachedString(1276407150) & doc.Sender.Name & StringResources.GetCachedString(1276407163))
        End If
        ' The sender Email is cleaned here, while the receiver Email below is written raw.
        sb.Append(StringResources.GetCachedString(1276406307) & NfceUtilities.CleanText(doc.Sender.Email, False, False, False, False) & StringResources.GetCachedString(1276406317))
        sb.Append(StringResources.GetCachedString(1276406332))
        ' The sender Street is always written, even when blank. Only the receiver address block
        ' can be dropped, and only for Consumidor emission.
        sb.Append(StringResources.GetCachedString(1276406290) & NfceUtilities.CleanText(doc.Sender.Address.Street, False, False, False, False) & StringResources.GetCachedString(1276406303))
        ' A blank StateRegistration becomes a fixed constant. A non-blank one is written trimmed.
        sb.Append(StringResources.GetCachedString(1276406377) & If(Trim(doc.Sender.Address.StateRegistration) = String.Empty, StringResources.GetCachedString(1276641373), Trim(doc.Sender.Address.StateRegistration)) & StringResources.GetCachedString(1276406389))
        ' Complement is tested in trimmed form but written untrimmed, so leading or trailing
        ' spaces reach the text.
        If Trim(doc.Sender.Address.Complement) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276406342) & doc.Sender.Address.Complement & StringResources.GetCachedString(1276406355))
        End If
        ' A blank Neighborhood becomes a fixed constant before cleaning, so the element is never
        ' empty.
        sb.Append(StringResources.GetCachedString(1276406365) & NfceUtilities.CleanText(If(Trim(doc.Sender.Address.Neighborhood) = String.Empty, StringResources.GetCachedString(1276380010), doc.Sender.Address.Neighborhood), False, False, False, False) & StringResources.GetCachedString(1276406701))
        ' CityCode is written with CStr only. The compact builder also passes the sender CityCode
        ' through CleanText.
        sb.Append(StringResources.GetCachedString(1276406658) & CStr(doc.Sender.Address.CityCode) & StringResources.GetCachedString(1276406671))
        ' ZipCode is cleaned, while City and State below are written raw.
        sb.Append(StringResources.GetCachedString(1276406681) & NfceUtilities.CleanText(doc.Sender.Address.ZipCode, False, False, False, False) & StringResources.GetCachedString(1276406762))
        sb.Append(StringResources.GetCachedString(1276406772) & doc.Sender.Address.City & StringResources.GetCachedString(1276406723))
        sb.Append(StringResources.GetCachedString(1276406735) & doc.Sender.Address.State & StringResources.GetCachedString(1276406747))
        sb.Append(StringResources.GetCachedString(1276406564) & CStr(doc.Sender.Address.CountryCode) & StringResources.GetCachedString(1276406582))
        sb.Append(StringResources.GetCachedString(1276406529) & NfceUtilities.CleanText(doc.Sender.Address.Country, False, False, False, False) & StringResources.GetCachedString(1276406547))
        ' The sender address Phone is written even when blank.
        sb.Append(StringResources.GetCachedString(1276406626) & doc.Sender.Address.Phone & StringResources.GetCachedString(1276406639))
        sb.Append(StringResources.GetCachedString(1276406649))
        ' A blank sender Complement writes a fixed element. Otherwise the complement is written
        ' with the tag pair used for other free-text fields.
        If Trim(doc.Sender.Complement) = String.Empty Then
            sb.Append(StringResources.GetCachedString(1276406604))
        Else
            ' A non-blank complement is written untrimmed, in the tag pair that also carries the
            ' NFP Manufacturer and the carrier Route.
            sb.Append(StringResources.GetCachedString(1276406434) & doc.Sender.Complement & StringResources.GetCachedString(1276406441))
        End If
        ' The sender document is left out when blank. Otherwise only the So_Numeros result of it
        ' is written.
        If Trim(doc.Sender.Document) <> String.Empty Then
            ' The blank test trims the value, but So_Numeros receives the untrimmed Document.
            sb.Append(StringResources.GetCachedString(1276406616) & NORRARA.Formatacao.So_Numeros(doc.Sender.Document, False) & StringResources.GetCachedString(1276405925))
        End If
        ' A ReportKind of 0 is written as Ajuste.
        sb.Append(StringResources.GetCachedString(1276405943) & CStr(CInt(If(doc.ReportKind = 0, ReportKind.Ajuste, doc.ReportKind))) & StringResources.GetCachedString(1276405891))
        sb.Append(StringResources.GetCachedString(1276405900))
        ' The whole receiver block is skipped only for Consumidor emission whose receiver Name is
        ' empty or equals the width-11 or width-14 ImpZeros form of the constant. For any other
        ' emission kind the block is always written.
        If Not (doc.Header.EmissionKind = OutputKind.Consumidor AndAlso (doc.Receiver.Name = String.Empty OrElse doc.Receiver.Name = NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 11, False, True, False) OrElse doc.Receiver.Name = NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 14, False, True, False))) Then
            ' From here to its closing string the receiver block is written as a unit. The skip
            ' test above removes all of it, including Cnae, Phone and Country.
            sb.Append(StringResources.GetCachedString(1276405918))
            ' The three branches that write Receiver.Reference are tested before the name
            ' branches, in this order. The first covers offline, non-contingency receivers in the
            ' city matching the constant. The second covers every contingency document. The third
            ' covers a CFOP with the constant prefix for that same city.
            If Not doc.Header.IsOnline AndAlso Not doc.Header.IsContingency AndAlso UCase(doc.Receiver.Address.City) = StringResources.GetCachedString(1277113877) Then
                ' All three Reference branches write the same element. Because they come before
                ' the name branches in one If chain, a receiver matching any of them gets no name
                ' element.
                sb.Append(StringResources.GetCachedString(1276405995) & doc.Receiver.Reference & StringResources.GetCachedString(1276406013))
            ElseIf doc.Header.IsContingency Then
                ' Contingency alone is enough for this branch. City and online state are not
                ' checked.
                sb.Append(StringResources.GetCachedString(1276405995) & doc.Receiver.Reference & StringResources.GetCachedString(1276406013))
            ElseIf Trim(If(doc.Header.CFOP Is Nothing, String.Empty, doc.Header.CFOP)).StartsWith(StringResources.GetCachedString(1276963728)) AndAlso UCase(doc.Receiver.Address.City) = StringResources.GetCachedString(1277113877) Then
                sb.Append(StringResources.GetCachedString(1276405995) & doc.Receiver.Reference & StringResources.GetCachedString(1276406013))
            ElseIf doc.Receiver.IsCompany Then
                ' IsCompany is consulted only when none of the three Reference branches applied.
                sb.Append(StringResources.GetCachedString(1276407109) & doc.Receiver.Name & StringResources.GetCachedString(1276407121))
            Else
                sb.Append(StringResources.GetCachedString(1276407150) & doc.Receiver.Name & StringResources.GetCachedString(1276407163))
            End If
            ' Only Consumidor emission skips the e-mail, and only when it is empty or equals the
            ' constant case-insensitively.
            Dim skipEmail As Boolean = doc.Header.EmissionKind = OutputKind.Consumidor AndAlso (doc.Receiver.Email = String.Empty OrElse doc.Receiver.Email.Equals(StringResources.GetCachedString(1277114332), StringComparison.InvariantCultureIgnoreCase))
            ' For Consumidor emission a Street of 0 or 1 characters drops the whole address. VB
            ' Len gives 0 for Nothing, so a Nothing Street counts as short.
            Dim skipAddress As Boolean = doc.Header.EmissionKind = OutputKind.Consumidor AndAlso Not (Len(doc.Receiver.Address.Street) > 1)
            If Not skipEmail Then
                ' The receiver Email is written raw, without the CleanText applied to the sender
                ' Email.
                sb.Append(StringResources.GetCachedString(1276406307) & doc.Receiver.Email & StringResources.GetCachedString(1276406317))
            End If
            If Not skipAddress Then
                sb.Append(StringResources.GetCachedString(1276405972))
                sb.Append(StringResources.GetCachedString(1276406290) & NfceUtilities.CleanText(doc.Receiver.Address.Street, False, False, False, False) & StringResources.GetCachedString(1276406303))
                ' The StateRegistration fallback is the same as for the sender: a blank value
                ' becomes the fixed constant, and a non-blank one is trimmed.
                sb.Append(StringResources.GetCachedString(1276406377) & If(Trim(doc.Receiver.Address.StateRegistration) = String.Empty, StringResources.GetCachedString(1276641373), Trim(doc.Receiver.Address.StateRegistration)) & StringResources.GetCachedString(1276406389))
                If Trim(doc.Receiver.Address.Complement) <> String.Empty Then
                    sb.Append(StringResources.GetCachedString(1276406342) & doc.Receiver.Address.Complement & StringResources.GetCachedString(1276406355))
                End If
                ' The Neighborhood fallback is the same as for the sender, applied before
                ' CleanText.
                sb.Append(StringResources.GetCachedString(1276406365) & NfceUtilities.CleanText(If(Trim(doc.Receiver.Address.Neighborhood) = String.Empty, StringResources.GetCachedString(1276380010), doc.Receiver.Address.Neighborhood), False, False, False, False) & StringResources.GetCachedString(1276406701))
                sb.Append(StringResources.GetCachedString(1276406658) & CStr(doc.Receiver.Address.CityCode) & StringResources.GetCachedString(1276406671))
                sb.Append(StringResources.GetCachedString(1276406681) & NfceUtilities.CleanText(doc.Receiver.Address.ZipCode, False, False, False, False) & StringResources.GetCachedString(1276406762))
                sb.Append(StringResources.GetCachedString(1276406772) & doc.Receiver.Address.City & StringResources.GetCachedString(1276406723))
                sb.Append(StringResources.GetCachedString(1276406735) & doc.Receiver.Address.State & StringResources.GetCachedString(1276406747))
                sb.Append(StringResources.GetCachedString(1276406564) & CStr(doc.Receiver.Address.CountryCode) & StringResources.GetCachedString(1276406582))
                sb.Append(StringResources.GetCachedString(1276406529) & NfceUtilities.CleanText(doc.Receiver.Address.Country, False, False, False, False) & StringResources.GetCachedString(1276406547))
                ' The receiver phone is written only when non-blank. The sender phone is always
                ' written.
                If Trim(doc.Receiver.Address.Phone) <> String.Empty Then
                    sb.Append(StringResources.GetCachedString(1276406626) & doc.Receiver.Address.Phone & StringResources.GetCachedString(1276406639))
                End If
                ' Closes the receiver address opened above. It is written only when the address
                ' was.
                sb.Append(StringResources.GetCachedString(1276405802))
            End If
            ' A blank Complement writes only the fixed element.
            If Trim(doc.Receiver.Complement) = String.Empty Then
                ' A blank Complement writes the fixed element alone, whatever TaxSituation is.
                sb.Append(StringResources.GetCachedString(1276405817))
            ElseIf doc.Receiver.TaxSituation = TaxSituationKind.NaoContribuinte Then
                ' NaoContribuinte writes the same fixed element as a blank complement, followed by
                ' the complement itself unless it matches one of the two constants.
                sb.Append(StringResources.GetCachedString(1276405817))
                ' The complement is trimmed and uppercased before it is compared. A matching
                ' complement is dropped, and a non-matching one is written untrimmed.
                If UCase(Trim(doc.Receiver.Complement)) <> StringResources.GetCachedString(1276379371) AndAlso UCase(Trim(doc.Receiver.Complement)) <> StringResources.GetCachedString(1276379380) Then
                    sb.Append(StringResources.GetCachedString(1276406434) & doc.Receiver.Complement & StringResources.GetCachedString(1276406441))
                End If
            Else
                ' The indicator takes its first value when the complement matches one of the two
                ' constants or the receiver is Isento, and its second value otherwise.
                sb.Append(StringResources.GetCachedString(1276405784) & If(UCase(doc.Receiver.Complement) = StringResources.GetCachedString(1276379371) OrElse UCase(doc.Receiver.Complement) = StringResources.GetCachedString(1276379380) OrElse doc.Receiver.TaxSituation = TaxSituationKind.Isento, StringResources.GetCachedString(1276649934), StringResources.GetCachedString(1276651315)) & StringResources.GetCachedString(1276405870))
                If UCase(Trim(doc.Receiver.Complement)) <> StringResources.GetCachedString(1276379371) AndAlso UCase(Trim(doc.Receiver.Complement)) <> StringResources.GetCachedString(1276379380) Then
                    ' The same rule as the NaoContribuinte branch applies: the complement text
                    ' follows the indicator unless it matches one of the two constants.
                    sb.Append(StringResources.GetCachedString(1276406434) & doc.Receiver.Complement & StringResources.GetCachedString(1276406441))
                End If
            End If
            ' VB string comparison treats Nothing as empty, so Nothing and "" both skip Cnae,
            ' Phone and Country.
            If doc.Receiver.Cnae <> String.Empty Then
                ' Cnae, Phone and Country are written only here, inside the receiver block, so a
                ' skipped receiver loses them as well.
                sb.Append(StringResources.GetCachedString(1276405885) & doc.Receiver.Cnae & StringResources.GetCachedString(1276405838))
            End If
            If doc.Receiver.Phone <> String.Empty Then
                ' The receiver's own Phone is separate from Receiver.Address.Phone, and both can
                ' appear in the block.
                sb.Append(StringResources.GetCachedString(1276405848) & doc.Receiver.Phone & StringResources.GetCachedString(1276406183))
            End If
            If doc.Receiver.Country <> String.Empty Then
                ' Country is lowercased before it is written.
                sb.Append(StringResources.GetCachedString(1276406195) & LCase(doc.Receiver.Country) & StringResources.GetCachedString(1276406205))
            End If
            ' Closes the receiver block opened at its start.
            sb.Append(StringResources.GetCachedString(1276406156))
        End If
        ' Each note of 11 characters or fewer goes through ImpZeros with width 11 in one element.
        ' A longer note goes through width 14 in the other.
        If doc.Notes IsNot Nothing AndAlso doc.Notes.Count() > 0 Then
            ' Each note becomes its own wrapped element, in array order.
            For Each note As String In doc.Notes
                sb.Append(StringResources.GetCachedString(1276406174))
                ' Example: a note of 11 characters takes width 11, and one of 12 characters takes
                ' width 14. Length counts the characters before ImpZeros runs.
                If note.Length <= 11 Then
                    sb.Append(StringResources.GetCachedString(1276407109) & NORRARA.Formatacao.ImpZeros(note, 11, False, True, False) & StringResources.GetCachedString(1276407121))
                Else
                    sb.Append(StringResources.GetCachedString(1276407150) & NORRARA.Formatacao.ImpZeros(note, 14, False, True, False) & StringResources.GetCachedString(1276407163))
                End If
                sb.Append(StringResources.GetCachedString(1276406249))
            Next
        End If
        ' ItemCount, not Entries.Length, bounds this loop, so ItemCount must not exceed the length
        ' of Entries.
        For i = 0 To doc.ItemCount - 1
            ' Item numbers are 1-based.
            sb.Append(StringResources.GetCachedString(1276406265) & CStr(i + 1) & StringResources.GetCachedString(1276684218))
            ' Opens the product part of the item.
            sb.Append(StringResources.GetCachedString(1276406220))
            ' Product Number is a string written raw.
            sb.Append(StringResources.GetCachedString(1276406233) & doc.Entries(i).Product.Number & StringResources.GetCachedString(1276406059))
            ' The same blank-Code test runs twice for each item, once here and once after the
            ' discount, and each time a blank Code writes its own fixed element.
            If Trim(doc.Entries(i).Product.Code) = String.Empty Then
                sb.Append(StringResources.GetCachedString(1276406074))
            Else
                sb.Append(StringResources.GetCachedString(1276406038) & doc.Entries(i).Product.Code & StringResources.GetCachedString(1276406115))
            End If
            ' Only the first item of a model-65 Homologacao document gets the fixed element in
            ' place of its cleaned Ncm.
            If doc.Header.DocumentModel = DocumentModelKind.Homologacao AndAlso doc.Header.Model = 65 AndAlso i = 0 Then
                sb.Append(StringResources.GetCachedString(1276406125))
            Else
                ' Every item other than that first model-65 Homologacao item writes its Ncm
                ' through CleanText.
                sb.Append(StringResources.GetCachedString(1276409476) & NfceUtilities.CleanText(doc.Entries(i).Product.Ncm, False, False, False, False) & StringResources.GetCachedString(1276409494))
            End If
            ' Source is written raw and always, even when blank.
            sb.Append(StringResources.GetCachedString(1276409569) & doc.Entries(i).Product.Source & StringResources.GetCachedString(1276409581))
            ' Unit, Brand, Category and Supplier are each written only when non-blank after
            ' trimming, and each is written untrimmed.
            If Trim(doc.Entries(i).Product.Unit) <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276409598) & doc.Entries(i).Product.Unit & StringResources.GetCachedString(1276409547))
            End If
            If Trim(doc.Entries(i).Product.Brand) <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276409557) & doc.Entries(i).Product.Brand & StringResources.GetCachedString(1276409387))
            End If
            If Trim(doc.Entries(i).Product.Category) <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276409406) & doc.Entries(i).Product.Category & StringResources.GetCachedString(1276409358))
            End If
            If Trim(doc.Entries(i).Product.Supplier) <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276409375) & doc.Entries(i).Product.Supplier & StringResources.GetCachedString(1276409454))
            End If
            ' CFOP and Name are always written and are not cleaned.
            sb.Append(StringResources.GetCachedString(1276409470) & doc.Entries(i).Product.CFOP & StringResources.GetCachedString(1276409419))
            sb.Append(StringResources.GetCachedString(1276409429) & doc.Entries(i).Product.Name & StringResources.GetCachedString(1276409766))
            ' Precision is fixed per field: 4 decimals for quantity, 7 for unit value, 2 for
            ' discount.
            sb.Append(StringResources.GetCachedString(1276409776) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Quantity, 4, False) & StringResources.GetCachedString(1276409789))
            sb.Append(StringResources.GetCachedString(1276409743) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.UnitValue, 7, False) & StringResources.GetCachedString(1276409758))
            ' This is the product-level Discount. It is separate from Values.Discount.Amount,
            ' which is written after the product part.
            sb.Append(StringResources.GetCachedString(1276409838) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Discount, 2, False) & StringResources.GetCachedString(1276409848))
            If Trim(doc.Entries(i).Product.Code) = String.Empty Then
                sb.Append(StringResources.GetCachedString(1276409803))
            Else
                sb.Append(StringResources.GetCachedString(1276409647) & doc.Entries(i).Product.Code & StringResources.GetCachedString(1276409660))
            End If
            ' A blank or Nothing Barcode repeats Name, Quantity and UnitValue in the second block.
            ' With a barcode, the block carries Barcode, Weight and Volume at the same 4 and 7
            ' decimal places.
            If String.IsNullOrWhiteSpace(doc.Entries(i).Product.Barcode) Then
                ' Example: with no Barcode, Name, Quantity and UnitValue each appear twice in the
                ' item, once in the first block and once here, at the same 4 and 7 decimal places.
                sb.Append(StringResources.GetCachedString(1276409618) & doc.Entries(i).Product.Name & StringResources.GetCachedString(1276409628))
                sb.Append(StringResources.GetCachedString(1276409711) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Quantity, 4, False) & StringResources.GetCachedString(1276409721))
                sb.Append(StringResources.GetCachedString(1276409672) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.UnitValue, 7, False) & StringResources.GetCachedString(1276409688))
            Else
                sb.Append(StringResources.GetCachedString(1276409618) & doc.Entries(i).Product.Barcode & StringResources.GetCachedString(1276409628))
                sb.Append(StringResources.GetCachedString(1276409711) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Weight, 4, False) & StringResources.GetCachedString(1276409721))
                sb.Append(StringResources.GetCachedString(1276409672) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Volume, 7, False) & StringResources.GetCachedString(1276409688))
            End If
            ' Product-level rates and surcharge are written only when positive.
            If doc.Entries(i).Product.IcmsRate > 0 Then
                ' Each of these four values uses 2 decimals, with no upper bound check.
                sb.Append(StringResources.GetCachedString(1276409001) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.IcmsRate, 2, False) & StringResources.GetCachedString(1276409016))
            End If
            If doc.Entries(i).Product.IpiRate > 0 Then
                sb.Append(StringResources.GetCachedString(1276408968) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.IpiRate, 2, False) & StringResources.GetCachedString(1276408981))
            End If
            If doc.Entries(i).Product.Surcharge > 0 Then
                sb.Append(StringResources.GetCachedString(1276409063) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Surcharge, 2, False) & StringResources.GetCachedString(1276409073))
            End If
            If doc.Entries(i).Product.PisRate > 0 Then
                sb.Append(StringResources.GetCachedString(1276409024) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.PisRate, 2, False) & StringResources.GetCachedString(1276409043))
            End If
            ' IsService is written as 1 and any other item as 0.
            sb.Append(StringResources.GetCachedString(1276408867) & CStr(If(doc.Entries(i).Product.IsService, 1, 0)) & StringResources.GetCachedString(1276408882))
            ' The contingency block reads Additional for every item, so each entry's Additional
            ' must be filled when IsContingency is set.
            If doc.Header.IsContingency Then
                sb.Append(StringResources.GetCachedString(1276408834))
                ' The contingency block has no optional elements. Empty strings and zero numbers
                ' are written as they are.
                sb.Append(StringResources.GetCachedString(1276408841) & doc.Entries(i).Additional.Code & StringResources.GetCachedString(1276408853))
                ' Dates use the year-month-day format with slashes turned into dashes.
                sb.Append(StringResources.GetCachedString(1276408934) & NORRARA.Formatacao.Formata_Data(doc.Entries(i).Additional.DocumentDate, NORRARA.Formatacao.FormatoDatas.AAAA_MM_DD).Replace("/"c, "-"c) & StringResources.GetCachedString(1276408946))
                ' Reference goes through Tira_Simbolos and then Tira_Acentos, the same two calls,
                ' in the same order, that normalise the payment note.
                sb.Append(StringResources.GetCachedString(1276408959) & NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(doc.Entries(i).Additional.Reference, False, False, True, String.Empty, False, False, True, False)) & StringResources.GetCachedString(1276408914))
                ' Unit is trimmed and uppercased, like the header StateCode.
                sb.Append(StringResources.GetCachedString(1276409254) & UCase(Trim(doc.Entries(i).Additional.Unit)) & StringResources.GetCachedString(1276409271))
                sb.Append(StringResources.GetCachedString(1276409221) & NORRARA.Formatacao.Formata_Data(doc.Entries(i).Additional.ExpiryDate, NORRARA.Formatacao.FormatoDatas.AAAA_MM_DD).Replace("/"c, "-"c) & StringResources.GetCachedString(1276409237))
                ' Transport and Import are written as their enum integers. A defined Transport
                ' member gives 1 to 12 and a defined Import member gives 1 to 3, while an unset
                ' field writes its default of 0.
                sb.Append(StringResources.GetCachedString(1276409322) & CStr(CInt(doc.Entries(i).Additional.Transport)) & StringResources.GetCachedString(1276409342))
                sb.Append(StringResources.GetCachedString(1276409299) & NfceUtilities.FormatDecimalString(doc.Entries(i).Additional.Freight, 2, False) & StringResources.GetCachedString(1276409122))
                sb.Append(StringResources.GetCachedString(1276409138) & CStr(CInt(doc.Entries(i).Additional.Import)) & StringResources.GetCachedString(1276409095))
                ' Count, Index, Kind and Number are written with CStr and no padding.
                sb.Append(StringResources.GetCachedString(1276409113) & CStr(doc.Entries(i).Additional.Count) & StringResources.GetCachedString(1276409197))
                sb.Append(StringResources.GetCachedString(1276409158))
                sb.Append(StringResources.GetCachedString(1276409170) & CStr(doc.Entries(i).Additional.Index) & StringResources.GetCachedString(1276408482))
                sb.Append(StringResources.GetCachedString(1276408499) & CStr(doc.Entries(i).Additional.Kind) & StringResources.GetCachedString(1276408448))
                sb.Append(StringResources.GetCachedString(1276408470) & CStr(doc.Entries(i).Additional.Number) & StringResources.GetCachedString(1276408554))
                sb.Append(StringResources.GetCachedString(1276408575))
                ' Two fixed strings close the contingency block.
                sb.Append(StringResources.GetCachedString(1276408520))
            End If
            If Trim(doc.Entries(i).Product.LotNumber) <> String.Empty Then
                ' The lot number is trimmed and cut to 15 characters. LotQuantity is written only
                ' when positive.
                sb.Append(StringResources.GetCachedString(1276408532) & Left(Trim(doc.Entries(i).Product.LotNumber), 15) & StringResources.GetCachedString(1276408353))
                If doc.Entries(i).Product.LotQuantity > 0 Then
                    ' Example: a LotNumber of "  ABC  " is written as "ABC", and one of 20
                    ' characters keeps its first 15. LotQuantity is an Integer written with CStr.
                    sb.Append(StringResources.GetCachedString(1276408371) & CStr(doc.Entries(i).Product.LotQuantity) & StringResources.GetCachedString(1276408320))
                End If
            End If
            If Trim(doc.Entries(i).Product.Manufacture) <> String.Empty Then
                ' Manufacture is trimmed, cut to 36 characters and uppercased.
                sb.Append(StringResources.GetCachedString(1276408342) & UCase(Left(Trim(doc.Entries(i).Product.Manufacture), 36)) & StringResources.GetCachedString(1276408419))
            End If
            ' An order reference pulls in the receiver's city as well.
            If Trim(doc.Entries(i).Product.Order) <> String.Empty Then
                ' Order and OrderItem come from the product, but the city element reads
                ' doc.Receiver.Address.City, so every item with an order repeats the same receiver
                ' city.
                sb.Append(StringResources.GetCachedString(1276408429))
                sb.Append(StringResources.GetCachedString(1276408446) & doc.Entries(i).Product.Order & StringResources.GetCachedString(1276408399))
                ' OrderItem is cleaned, while Order above is written raw.
                sb.Append(StringResources.GetCachedString(1276408413) & NfceUtilities.CleanText(doc.Entries(i).Product.OrderItem, False, False, False, False) & StringResources.GetCachedString(1276408749))
                sb.Append(StringResources.GetCachedString(1276408706) & doc.Receiver.Address.City & StringResources.GetCachedString(1276408717))
                sb.Append(StringResources.GetCachedString(1276408733))
            End If
            ' Two fixed strings separate the product part from the tax values. Nothing between
            ' them is conditional.
            sb.Append(StringResources.GetCachedString(1276408815))
            sb.Append(StringResources.GetCachedString(1276408825))
            ' The item discount element is left out unless the amount is positive.
            If doc.Entries(i).Values.Discount.Amount > 0 Then
                sb.Append(StringResources.GetCachedString(1276408777) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.Discount.Amount, 2, False) & StringResources.GetCachedString(1276408798))
            End If
            ' A fixed string comes before the per-code group chosen below.
            sb.Append(StringResources.GetCachedString(1276408620))
            ' There is no Case Else. A Values.Code that matches none of the constants leaves
            ' nothing between the two wrapper elements, and only the schema check at the end
            ' decides whether such a document is returned.
            Select Case doc.Entries(i).Values.Code
                ' This group writes IcmsBase, IpiRate and IcmsAmount with no IcmsRate element. Its
                ' optional FCP part writes base and rate but not FcpValue.
                Case StringResources.GetCachedString(1276676991)
                    sb.Append(StringResources.GetCachedString(1276408687))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276407986))
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsBase, 2, False) & StringResources.GetCachedString(1276407953))
                    sb.Append(StringResources.GetCachedString(1276408034) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiRate, 2, False) & StringResources.GetCachedString(1276408044))
                    sb.Append(StringResources.GetCachedString(1276408063) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsAmount, 2, False) & StringResources.GetCachedString(1276408009))
                    If doc.Entries(i).Values.FcpRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276408024) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpBase, 2, False) & StringResources.GetCachedString(1276407845))
                        sb.Append(StringResources.GetCachedString(1276407863) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpRate, 2, False) & StringResources.GetCachedString(1276407808))
                    End If
                    sb.Append(StringResources.GetCachedString(1276407826))
                ' This group adds FcpValue to the FCP part. It then writes a second sub-group with
                ' IpiBase, PisBase, CofinsRate and PisAmount, plus a deferral part when
                ' DeferralRate is positive.
                Case StringResources.GetCachedString(1276962854)
                    sb.Append(StringResources.GetCachedString(1276407906))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276407986))
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsBase, 2, False) & StringResources.GetCachedString(1276407953))
                    sb.Append(StringResources.GetCachedString(1276408034) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiRate, 2, False) & StringResources.GetCachedString(1276408044))
                    sb.Append(StringResources.GetCachedString(1276408063) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsAmount, 2, False) & StringResources.GetCachedString(1276408009))
                    If doc.Entries(i).Values.FcpRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276407917) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpValue, 2, False) & StringResources.GetCachedString(1276407932))
                        sb.Append(StringResources.GetCachedString(1276408024) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpBase, 2, False) & StringResources.GetCachedString(1276407845))
                        sb.Append(StringResources.GetCachedString(1276407863) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpRate, 2, False) & StringResources.GetCachedString(1276407808))
                    End If
                    sb.Append(StringResources.GetCachedString(1276407884))
                    sb.Append(StringResources.GetCachedString(1276408235) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiBase, 2, False) & StringResources.GetCachedString(1276408250))
                    sb.Append(StringResources.GetCachedString(1276408202) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisBase, 2, False) & StringResources.GetCachedString(1276408212))
                    sb.Append(StringResources.GetCachedString(1276408295) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.CofinsRate, 2, False) & StringResources.GetCachedString(1276408311))
                    sb.Append(StringResources.GetCachedString(1276408260) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisAmount, 2, False) & StringResources.GetCachedString(1276408276))
                    ' The three deferral elements appear together or not at all. DeferralRate
                    ' alone decides, so a positive DeferralValue or DeferralBase with a zero rate
                    ' writes none of them.
                    If doc.Entries(i).Values.DeferralRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276408101) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralValue, 2, False) & StringResources.GetCachedString(1276408122))
                        sb.Append(StringResources.GetCachedString(1276408072) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralBase, 2, False) & StringResources.GetCachedString(1276408091))
                        sb.Append(StringResources.GetCachedString(1276408171) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralRate, 2, False) & StringResources.GetCachedString(1276408186))
                    End If
                    sb.Append(StringResources.GetCachedString(1276408138))
                ' Like the first group, but with an IcmsRate element ahead of the base and with
                ' FcpValue in the FCP part.
                Case StringResources.GetCachedString(1276382189)
                    sb.Append(StringResources.GetCachedString(1276408154))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276407986))
                    sb.Append(StringResources.GetCachedString(1276411557) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsRate, 2, False) & StringResources.GetCachedString(1276411572))
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsBase, 2, False) & StringResources.GetCachedString(1276407953))
                    sb.Append(StringResources.GetCachedString(1276408034) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiRate, 2, False) & StringResources.GetCachedString(1276408044))
                    sb.Append(StringResources.GetCachedString(1276408063) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsAmount, 2, False) & StringResources.GetCachedString(1276408009))
                    If doc.Entries(i).Values.FcpRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276407917) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpValue, 2, False) & StringResources.GetCachedString(1276407932))
                        sb.Append(StringResources.GetCachedString(1276408024) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpBase, 2, False) & StringResources.GetCachedString(1276407845))
                        sb.Append(StringResources.GetCachedString(1276407863) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpRate, 2, False) & StringResources.GetCachedString(1276407808))
                    End If
                    sb.Append(StringResources.GetCachedString(1276411524))
                ' Only the second sub-group is written, with no ICMS elements between the code and
                ' IpiBase.
                Case StringResources.GetCachedString(1276382202)
                    sb.Append(StringResources.GetCachedString(1276411540))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276407884))
                    sb.Append(StringResources.GetCachedString(1276408235) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiBase, 2, False) & StringResources.GetCachedString(1276408250))
                    sb.Append(StringResources.GetCachedString(1276408202) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisBase, 2, False) & StringResources.GetCachedString(1276408212))
                    sb.Append(StringResources.GetCachedString(1276408295) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.CofinsRate, 2, False) & StringResources.GetCachedString(1276408311))
                    sb.Append(StringResources.GetCachedString(1276408260) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisAmount, 2, False) & StringResources.GetCachedString(1276408276))
                    If doc.Entries(i).Values.DeferralRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276408101) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralValue, 2, False) & StringResources.GetCachedString(1276408122))
                        sb.Append(StringResources.GetCachedString(1276408072) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralBase, 2, False) & StringResources.GetCachedString(1276408091))
                        sb.Append(StringResources.GetCachedString(1276408171) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralRate, 2, False) & StringResources.GetCachedString(1276408186))
                    End If
                    sb.Append(StringResources.GetCachedString(1276411623))
                ' Three codes share a minimal group of origin and code only.
                Case StringResources.GetCachedString(1276382147), StringResources.GetCachedString(1277137807), StringResources.GetCachedString(1276382152)
                    sb.Append(StringResources.GetCachedString(1276411639))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276411590))
                ' This group derives its own value from IcmsBase and IpiRate rather than reading a
                ' stored one from the item.
                Case StringResources.GetCachedString(1276382161)
                    sb.Append(StringResources.GetCachedString(1276411606))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276407986))
                    sb.Append(StringResources.GetCachedString(1276411557) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsRate, 2, False) & StringResources.GetCachedString(1276411572))
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsBase, 2, False) & StringResources.GetCachedString(1276407953))
                    sb.Append(StringResources.GetCachedString(1276408034) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiRate, 2, False) & StringResources.GetCachedString(1276408044))
                    ' Derived here, not read from the item. Example: IcmsBase 200.00 and IpiRate
                    ' 18 give 36.00. When the result rounds to zero, the value element and the
                    ' rate element are both left out.
                    Dim computedValue As Double = Math.Round(doc.Entries(i).Values.IcmsBase * doc.Entries(i).Values.IpiRate / 100, 2)
                    If computedValue > 0 Then
                        sb.Append(StringResources.GetCachedString(1276411425) & NfceUtilities.FormatDecimalString(computedValue, 2, False) & StringResources.GetCachedString(1276411441))
                        ' IcmsStRate is written with 4 decimals, and only together with the
                        ' computed value above.
                        sb.Append(StringResources.GetCachedString(1276411398) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsStRate, 4, False) & StringResources.GetCachedString(1276411411))
                        ' A Decimal initialised from Nothing is 0, so stValue starts at zero
                        ' before it is assigned.
                        Dim stValue As Decimal = Nothing
                        ' Converted to Decimal before rounding. Math.Round on Decimal rounds
                        ' halves to even, so 0.125 becomes 0.12, not 0.13. Example: 36.00 at
                        ' IcmsStRate 12.5 gives 4.50.
                        stValue = CDec(computedValue * doc.Entries(i).Values.IcmsStRate / 100)
                        stValue = Math.Round(stValue, 2)
                        ' A result that rounds to 0.00 leaves this element out, while the two
                        ' elements above stay. Example: 36.00 at an IcmsStRate of 0.01 gives
                        ' 0.0036, which rounds to 0.00.
                        If stValue > 0 Then
                            sb.Append(StringResources.GetCachedString(1276411421) & NfceUtilities.FormatDecimalString(CDbl(stValue), 2, False) & StringResources.GetCachedString(1276411506))
                        End If
                    End If
                    sb.Append(StringResources.GetCachedString(1276408063) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsAmount, 2, False) & StringResources.GetCachedString(1276408009))
                    If doc.Entries(i).Values.FcpRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276407917) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpValue, 2, False) & StringResources.GetCachedString(1276407932))
                        sb.Append(StringResources.GetCachedString(1276408024) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpBase, 2, False) & StringResources.GetCachedString(1276407845))
                        sb.Append(StringResources.GetCachedString(1276407863) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpRate, 2, False) & StringResources.GetCachedString(1276407808))
                    End If
                    sb.Append(StringResources.GetCachedString(1276411456))
                ' This group sums the Pis and Cofins parts rather than writing them separately.
                Case StringResources.GetCachedString(1276380296)
                    sb.Append(StringResources.GetCachedString(1276411472))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276407969))
                    ' The base and amount here add the Pis and Cofins parts, and the element
                    ' between them is always written as a fixed zero.
                    Dim combinedBase As Double = doc.Entries(i).Values.PisBase + doc.Entries(i).Values.CofinsBase
                    Dim combinedAmount As Double = doc.Entries(i).Values.PisAmount + doc.Entries(i).Values.CofinsAmount
                    ' Unlike the later combined group, which forces its base to 0, this base is
                    ' written as the plain sum even when the combined amount is zero.
                    sb.Append(StringResources.GetCachedString(1276411811) & NfceUtilities.FormatDecimalString(combinedBase, 2, False) & StringResources.GetCachedString(1276411824))
                    ' Example: a combined base of 200.00 and a combined amount of 18.50 give 18.50
                    ' × 100 / 200.00 = 9.25, written as 9.2500. A zero on either side writes 0 and
                    ' avoids the division.
                    sb.Append(StringResources.GetCachedString(1276411782) & NfceUtilities.FormatDecimalString(If(combinedAmount > 0 AndAlso combinedBase > 0, combinedAmount * 100 / combinedBase, 0), 4, False) & StringResources.GetCachedString(1276411794))
                    sb.Append(StringResources.GetCachedString(1276411807) & NfceUtilities.FormatDecimalString(0, 2, False) & StringResources.GetCachedString(1276411895))
                    sb.Append(StringResources.GetCachedString(1276411852) & NfceUtilities.FormatDecimalString(combinedAmount, 2, False) & StringResources.GetCachedString(1276411683))
                    ' The three INSS elements depend on InssRate alone, whatever InssValue and
                    ' InssBase hold.
                    If doc.Entries(i).Values.InssRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276411703) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.InssValue, 2, False) & StringResources.GetCachedString(1276411659))
                        sb.Append(StringResources.GetCachedString(1276411676) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.InssBase, 2, False) & StringResources.GetCachedString(1276411762))
                        sb.Append(StringResources.GetCachedString(1276411713) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.InssRate, 2, False) & StringResources.GetCachedString(1276411735))
                    End If
                    ' The block is written only when ReductionFlag is positive. A ReductionRate of
                    ' 0 or less, or of 100 or more, is written as 0. Example: 100 becomes 0.0000
                    ' and 33.3333 is kept.
                    If doc.Entries(i).Values.ReductionFlag > 0 Then
                        Dim reduction As Double = doc.Entries(i).Values.ReductionRate
                        If reduction <= 0 OrElse reduction >= 100 Then
                            reduction = 0
                        End If
                        sb.Append(StringResources.GetCachedString(1276411050) & NfceUtilities.FormatDecimalString(reduction, 4, False) & StringResources.GetCachedString(1276411065))
                        sb.Append(StringResources.GetCachedString(1276411021) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ReductionBase, 2, False) & StringResources.GetCachedString(1276411037))
                        ' ReductionFlag, a Double, is itself written with 2 decimals inside the
                        ' block it gates.
                        sb.Append(StringResources.GetCachedString(1276411122) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ReductionFlag, 2, False) & StringResources.GetCachedString(1276411072))
                        sb.Append(StringResources.GetCachedString(1276411095) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ReductionValue, 2, False) & StringResources.GetCachedString(1276410917))
                    End If
                    sb.Append(StringResources.GetCachedString(1276410936))
                ' The ICMS part is the same as in the group with IcmsRate. It is followed by the
                ' second sub-group with an optional PisRate element ahead of the base.
                Case StringResources.GetCachedString(1276382174)
                    sb.Append(StringResources.GetCachedString(1276410888))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276407986))
                    sb.Append(StringResources.GetCachedString(1276411557) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsRate, 2, False) & StringResources.GetCachedString(1276411572))
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsBase, 2, False) & StringResources.GetCachedString(1276407953))
                    sb.Append(StringResources.GetCachedString(1276408034) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiRate, 2, False) & StringResources.GetCachedString(1276408044))
                    sb.Append(StringResources.GetCachedString(1276408063) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsAmount, 2, False) & StringResources.GetCachedString(1276408009))
                    If doc.Entries(i).Values.FcpRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276407917) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpValue, 2, False) & StringResources.GetCachedString(1276407932))
                        sb.Append(StringResources.GetCachedString(1276408024) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpBase, 2, False) & StringResources.GetCachedString(1276407845))
                        sb.Append(StringResources.GetCachedString(1276407863) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpRate, 2, False) & StringResources.GetCachedString(1276407808))
                    End If
                    sb.Append(StringResources.GetCachedString(1276407884))
                    sb.Append(StringResources.GetCachedString(1276408235) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiBase, 2, False) & StringResources.GetCachedString(1276408250))
                    ' PisRate is written only when strictly between 0 and 100. The base, rate and
                    ' amount after it are always written.
                    Dim rate As Double = doc.Entries(i).Values.PisRate
                    If rate > 0 AndAlso rate < 100 Then
                        sb.Append(StringResources.GetCachedString(1276410907) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisRate, 2, False) & StringResources.GetCachedString(1276410984))
                    End If
                    sb.Append(StringResources.GetCachedString(1276408202) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisBase, 2, False) & StringResources.GetCachedString(1276408212))
                    sb.Append(StringResources.GetCachedString(1276408295) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.CofinsRate, 2, False) & StringResources.GetCachedString(1276408311))
                    sb.Append(StringResources.GetCachedString(1276408260) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisAmount, 2, False) & StringResources.GetCachedString(1276408276))
                    If doc.Entries(i).Values.DeferralRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276408101) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralValue, 2, False) & StringResources.GetCachedString(1276408122))
                        sb.Append(StringResources.GetCachedString(1276408072) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralBase, 2, False) & StringResources.GetCachedString(1276408091))
                        sb.Append(StringResources.GetCachedString(1276408171) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralRate, 2, False) & StringResources.GetCachedString(1276408186))
                    End If
                    sb.Append(StringResources.GetCachedString(1276411006))
                ' Here IcmsRate and PisRate are both optional in the same way, while IcmsBase,
                ' IpiRate and IcmsAmount are always written.
                Case StringResources.GetCachedString(1276381991)
                    sb.Append(StringResources.GetCachedString(1276410958))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276407986))
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsBase, 2, False) & StringResources.GetCachedString(1276407953))
                    ' IcmsRate is written only when strictly between 0 and 100, while base,
                    ' IpiRate and amount are always written.
                    Dim icmsRate As Double = doc.Entries(i).Values.IcmsRate
                    If icmsRate > 0 AndAlso icmsRate < 100 Then
                        sb.Append(StringResources.GetCachedString(1276411557) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsRate, 2, False) & StringResources.GetCachedString(1276411572))
                    End If
                    sb.Append(StringResources.GetCachedString(1276408034) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiRate, 2, False) & StringResources.GetCachedString(1276408044))
                    sb.Append(StringResources.GetCachedString(1276408063) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsAmount, 2, False) & StringResources.GetCachedString(1276408009))
                    If doc.Entries(i).Values.FcpRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276407917) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpValue, 2, False) & StringResources.GetCachedString(1276407932))
                        sb.Append(StringResources.GetCachedString(1276408024) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpBase, 2, False) & StringResources.GetCachedString(1276407845))
                        sb.Append(StringResources.GetCachedString(1276407863) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FcpRate, 2, False) & StringResources.GetCachedString(1276407808))
                    End If
                    sb.Append(StringResources.GetCachedString(1276407884))
                    sb.Append(StringResources.GetCachedString(1276408235) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiBase, 2, False) & StringResources.GetCachedString(1276408250))
                    Dim pisRate As Double = doc.Entries(i).Values.PisRate
                    If pisRate > 0 AndAlso pisRate < 100 Then
                        sb.Append(StringResources.GetCachedString(1276410907) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisRate, 2, False) & StringResources.GetCachedString(1276410984))
                    End If
                    sb.Append(StringResources.GetCachedString(1276408202) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisBase, 2, False) & StringResources.GetCachedString(1276408212))
                    sb.Append(StringResources.GetCachedString(1276408295) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.CofinsRate, 2, False) & StringResources.GetCachedString(1276408311))
                    sb.Append(StringResources.GetCachedString(1276408260) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisAmount, 2, False) & StringResources.GetCachedString(1276408276))
                    If doc.Entries(i).Values.DeferralRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276408101) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralValue, 2, False) & StringResources.GetCachedString(1276408122))
                        sb.Append(StringResources.GetCachedString(1276408072) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralBase, 2, False) & StringResources.GetCachedString(1276408091))
                        sb.Append(StringResources.GetCachedString(1276408171) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralRate, 2, False) & StringResources.GetCachedString(1276408186))
                    End If
                    sb.Append(StringResources.GetCachedString(1276410969))
                ' This group and every group below it use a different tag pair for the code than
                ' the groups above. It carries only the converted quantity with 4 decimals and the
                ' converted amount with 2.
                Case StringResources.GetCachedString(1276382099)
                    sb.Append(StringResources.GetCachedString(1276411305))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276411327) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276411273))
                    sb.Append(StringResources.GetCachedString(1276411288) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ConvertedQuantity, 4, False) & StringResources.GetCachedString(1276411368))
                    sb.Append(StringResources.GetCachedString(1276411385) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ConvertedAmount, 2, False) & StringResources.GetCachedString(1276411341))
                    sb.Append(StringResources.GetCachedString(1276411174))
                ' Four codes share a minimal group of origin and code.
                Case StringResources.GetCachedString(1276408633), StringResources.GetCachedString(1276408583), StringResources.GetCachedString(1276408589), StringResources.GetCachedString(1277137793)
                    sb.Append(StringResources.GetCachedString(1276411189))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276411327) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276411273))
                    sb.Append(StringResources.GetCachedString(1276411147))
                ' The second sub-group is followed by the converted quantity and amount.
                Case StringResources.GetCachedString(1276382105)
                    sb.Append(StringResources.GetCachedString(1276411166))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276411327) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276411273))
                    sb.Append(StringResources.GetCachedString(1276407884))
                    sb.Append(StringResources.GetCachedString(1276408235) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiBase, 2, False) & StringResources.GetCachedString(1276408250))
                    sb.Append(StringResources.GetCachedString(1276408202) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisBase, 2, False) & StringResources.GetCachedString(1276408212))
                    sb.Append(StringResources.GetCachedString(1276408295) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.CofinsRate, 2, False) & StringResources.GetCachedString(1276408311))
                    sb.Append(StringResources.GetCachedString(1276408260) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisAmount, 2, False) & StringResources.GetCachedString(1276408276))
                    If doc.Entries(i).Values.DeferralRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276408101) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralValue, 2, False) & StringResources.GetCachedString(1276408122))
                        sb.Append(StringResources.GetCachedString(1276408072) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralBase, 2, False) & StringResources.GetCachedString(1276408091))
                        sb.Append(StringResources.GetCachedString(1276408171) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralRate, 2, False) & StringResources.GetCachedString(1276408186))
                    End If
                    sb.Append(StringResources.GetCachedString(1276411288) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ConvertedQuantity, 4, False) & StringResources.GetCachedString(1276411368))
                    sb.Append(StringResources.GetCachedString(1276411385) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ConvertedAmount, 2, False) & StringResources.GetCachedString(1276411341))
                    sb.Append(StringResources.GetCachedString(1276411244))
                ' Two codes share the second sub-group alone.
                Case StringResources.GetCachedString(1276408603), StringResources.GetCachedString(1276408673)
                    sb.Append(StringResources.GetCachedString(1276411203))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276411327) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276411273))
                    sb.Append(StringResources.GetCachedString(1276407884))
                    sb.Append(StringResources.GetCachedString(1276408235) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiBase, 2, False) & StringResources.GetCachedString(1276408250))
                    sb.Append(StringResources.GetCachedString(1276408202) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisBase, 2, False) & StringResources.GetCachedString(1276408212))
                    sb.Append(StringResources.GetCachedString(1276408295) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.CofinsRate, 2, False) & StringResources.GetCachedString(1276408311))
                    sb.Append(StringResources.GetCachedString(1276408260) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisAmount, 2, False) & StringResources.GetCachedString(1276408276))
                    If doc.Entries(i).Values.DeferralRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276408101) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralValue, 2, False) & StringResources.GetCachedString(1276408122))
                        sb.Append(StringResources.GetCachedString(1276408072) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralBase, 2, False) & StringResources.GetCachedString(1276408091))
                        sb.Append(StringResources.GetCachedString(1276408171) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralRate, 2, False) & StringResources.GetCachedString(1276408186))
                    End If
                    sb.Append(StringResources.GetCachedString(1276411217))
                Case StringResources.GetCachedString(1276380290)
                    sb.Append(StringResources.GetCachedString(1276410532))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276411327) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276411273))
                    ' The Cofins and Pis amounts are summed first, because both the base and the
                    ' rate below depend on that sum.
                    Dim combinedValue As Double = doc.Entries(i).Values.CofinsAmount + doc.Entries(i).Values.PisAmount
                    ' The base is forced to 0 when the combined amount is not positive, so a base
                    ' is never written without an amount.
                    Dim combinedTaxBase As Double = If(combinedValue <= 0, 0, doc.Entries(i).Values.CofinsBase + doc.Entries(i).Values.PisBase)
                    sb.Append(StringResources.GetCachedString(1276411811) & NfceUtilities.FormatDecimalString(combinedTaxBase, 2, False) & StringResources.GetCachedString(1276411824))
                    Dim combinedRate As Double = 0
                    ' Guards the division. Example: a combined value of 9.25 on a base of 100.00
                    ' gives a rate of 9.2500, written with 4 decimals. A zero base leaves the rate
                    ' at 0.
                    If combinedValue > 0 AndAlso combinedTaxBase > 0 Then
                        combinedRate = combinedValue * 100 / combinedTaxBase
                    End If
                    sb.Append(StringResources.GetCachedString(1276411782) & NfceUtilities.FormatDecimalString(combinedRate, 4, False) & StringResources.GetCachedString(1276411794))
                    sb.Append(StringResources.GetCachedString(1276411852) & NfceUtilities.FormatDecimalString(combinedValue, 2, False) & StringResources.GetCachedString(1276411683))
                    If doc.Entries(i).Values.InssRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276411703) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.InssValue, 2, False) & StringResources.GetCachedString(1276411659))
                        sb.Append(StringResources.GetCachedString(1276411676) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.InssBase, 2, False) & StringResources.GetCachedString(1276411762))
                        sb.Append(StringResources.GetCachedString(1276411713) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.InssRate, 2, False) & StringResources.GetCachedString(1276411735))
                    End If
                    ' Same rate clamp as the earlier reduction block: anything not strictly
                    ' between 0 and 100 is written as 0.
                    If doc.Entries(i).Values.ReductionFlag > 0 Then
                        Dim reduction As Double = doc.Entries(i).Values.ReductionRate
                        If reduction <= 0 OrElse reduction >= 100 Then
                            reduction = 0
                        End If
                        sb.Append(StringResources.GetCachedString(1276411050) & NfceUtilities.FormatDecimalString(reduction, 4, False) & StringResources.GetCachedString(1276411065))
                        sb.Append(StringResources.GetCachedString(1276411021) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ReductionBase, 2, False) & StringResources.GetCachedString(1276411037))
                        sb.Append(StringResources.GetCachedString(1276411122) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ReductionFlag, 2, False) & StringResources.GetCachedString(1276411072))
                        sb.Append(StringResources.GetCachedString(1276411095) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ReductionValue, 2, False) & StringResources.GetCachedString(1276410917))
                    End If
                    sb.Append(StringResources.GetCachedString(1276410554))
                ' This last group writes the ICMS part without IcmsRate or any FCP part, then the
                ' second sub-group and the converted values.
                Case StringResources.GetCachedString(1276382183)
                    sb.Append(StringResources.GetCachedString(1276410505))
                    sb.Append(StringResources.GetCachedString(1276408702) & CStr(doc.Entries(i).Values.CstOrigin) & StringResources.GetCachedString(1276408651))
                    sb.Append(StringResources.GetCachedString(1276411327) & doc.Entries(i).Values.Code & StringResources.GetCachedString(1276411273))
                    sb.Append(StringResources.GetCachedString(1276407986))
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsBase, 2, False) & StringResources.GetCachedString(1276407953))
                    sb.Append(StringResources.GetCachedString(1276408034) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiRate, 2, False) & StringResources.GetCachedString(1276408044))
                    sb.Append(StringResources.GetCachedString(1276408063) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsAmount, 2, False) & StringResources.GetCachedString(1276408009))
                    sb.Append(StringResources.GetCachedString(1276407884))
                    sb.Append(StringResources.GetCachedString(1276408235) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiBase, 2, False) & StringResources.GetCachedString(1276408250))
                    sb.Append(StringResources.GetCachedString(1276408202) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisBase, 2, False) & StringResources.GetCachedString(1276408212))
                    sb.Append(StringResources.GetCachedString(1276408295) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.CofinsRate, 2, False) & StringResources.GetCachedString(1276408311))
                    sb.Append(StringResources.GetCachedString(1276408260) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.PisAmount, 2, False) & StringResources.GetCachedString(1276408276))
                    If doc.Entries(i).Values.DeferralRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276408101) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralValue, 2, False) & StringResources.GetCachedString(1276408122))
                        sb.Append(StringResources.GetCachedString(1276408072) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralBase, 2, False) & StringResources.GetCachedString(1276408091))
                        sb.Append(StringResources.GetCachedString(1276408171) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.DeferralRate, 2, False) & StringResources.GetCachedString(1276408186))
                    End If
                    sb.Append(StringResources.GetCachedString(1276411288) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ConvertedQuantity, 4, False) & StringResources.GetCachedString(1276411368))
                    sb.Append(StringResources.GetCachedString(1276411385) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ConvertedAmount, 2, False) & StringResources.GetCachedString(1276411341))
                    sb.Append(StringResources.GetCachedString(1276410527))
            End Select
            ' A fixed string closes the per-code tax part whether or not a case matched.
            sb.Append(StringResources.GetCachedString(1276410610))
            ' The group appears only when all of these hold: no postponed tax, non-Consumidor
            ' emission, one of Ajuste report, contingency or positive FuelTax, and a non-blank
            ' CstCode. Consumidor documents never get it.
            If Not doc.HasPostponedTax() AndAlso doc.Header.EmissionKind <> OutputKind.Consumidor Then
                ' Example: a non-Ajuste report on a non-contingency document whose item has
                ' FuelTax 0 skips the group, even with a CstCode set.
                If doc.ReportKind = ReportKind.Ajuste OrElse doc.Header.IsContingency OrElse doc.Entries(i).Values.FuelTax > 0 Then
                    If Trim(doc.Entries(i).Values.CstCode) <> String.Empty Then
                        Select Case doc.Entries(i).Values.CstCode
                            ' These four codes get the long group with a quantity or base, a rate
                            ' and FuelTax. Any other non-blank CstCode gets the short group.
                            Case StringResources.GetCachedString(1276676991), StringResources.GetCachedString(1276381996), StringResources.GetCachedString(1276382152), StringResources.GetCachedString(1276966439)
                                sb.Append(StringResources.GetCachedString(1276410620))
                                ' A BenefitCode of zero or less is written as 999. The value
                                ' passes through ImpZeros with width 3.
                                sb.Append(StringResources.GetCachedString(1276410568) & NORRARA.Formatacao.ImpZeros(CStr(If(doc.Entries(i).Values.BenefitCode <= 0, 999, doc.Entries(i).Values.BenefitCode)), 3, False, True, False) & StringResources.GetCachedString(1276410581))
                                sb.Append(StringResources.GetCachedString(1276410407))
                                ' CstCode is written raw, in the same tag pair the per-code groups
                                ' use for Values.Code.
                                sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.CstCode & StringResources.GetCachedString(1276407969))
                                ' With UsesUnitQuantity set, the group carries the product
                                ' quantity, and ExemptRate uses 4 decimals. Otherwise it carries
                                ' IcmsDeferred as the base, and ExemptRate uses 2 decimals.
                                If doc.Entries(i).Values.UsesUnitQuantity Then
                                    sb.Append(StringResources.GetCachedString(1276410423) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Quantity, 4, False) & StringResources.GetCachedString(1276410369))
                                    sb.Append(StringResources.GetCachedString(1276410384) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ExemptRate, 4, False) & StringResources.GetCachedString(1276410466))
                                Else
                                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IcmsDeferred, 2, False) & StringResources.GetCachedString(1276407953))
                                    sb.Append(StringResources.GetCachedString(1276410477) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ExemptRate, 2, False) & StringResources.GetCachedString(1276410494))
                                End If
                                ' FuelTax is written even when it is zero, because Ajuste reports
                                ' and contingency documents reach this group without a positive
                                ' FuelTax.
                                sb.Append(StringResources.GetCachedString(1276410440) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FuelTax, 2, False) & StringResources.GetCachedString(1276410453))
                                sb.Append(StringResources.GetCachedString(1276410791))
                                sb.Append(StringResources.GetCachedString(1276410804))
                            ' The short group carries the benefit code and the CstCode, with no
                            ' quantity, base, rate or FuelTax.
                            Case Else
                                sb.Append(StringResources.GetCachedString(1276410620))
                                sb.Append(StringResources.GetCachedString(1276410568) & NORRARA.Formatacao.ImpZeros(CStr(If(doc.Entries(i).Values.BenefitCode <= 0, 999, doc.Entries(i).Values.BenefitCode)), 3, False, True, False) & StringResources.GetCachedString(1276410581))
                                sb.Append(StringResources.GetCachedString(1276410753))
                                sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.CstCode & StringResources.GetCachedString(1276407969))
                                sb.Append(StringResources.GetCachedString(1276410771))
                                sb.Append(StringResources.GetCachedString(1276410804))
                        End Select
                    End If
                End If
            End If
            ' Contingency documents read Additional a second time here, for the four dimensions,
            ' each with 2 decimals.
            If doc.Header.IsContingency Then
                sb.Append(StringResources.GetCachedString(1276410850))
                sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Additional.Weight, 2, False) & StringResources.GetCachedString(1276407953))
                sb.Append(StringResources.GetCachedString(1276410857) & NfceUtilities.FormatDecimalString(doc.Entries(i).Additional.Length, 2, False) & StringResources.GetCachedString(1276410878))
                sb.Append(StringResources.GetCachedString(1276410828) & NfceUtilities.FormatDecimalString(doc.Entries(i).Additional.Volume, 2, False) & StringResources.GetCachedString(1276410840))
                sb.Append(StringResources.GetCachedString(1276410661) & NfceUtilities.FormatDecimalString(doc.Entries(i).Additional.Width, 2, False) & StringResources.GetCachedString(1276410678))
                sb.Append(StringResources.GetCachedString(1276410624))
            End If
            ' A fixed string comes before the simple-national group.
            sb.Append(StringResources.GetCachedString(1276410636))
            ' Case order matters: any code of 49 or more is caught before the 1, 2 and 3 cases.
            ' Every other value, including 5, gets the short Case Else group.
            Select Case NORRARA.Numeros.Val(doc.Entries(i).Values.SimpleNationalCode)
                Case Is >= 49
                    sb.Append(StringResources.GetCachedString(1276410648))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.SimpleNationalCode & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.StBase, 2, False) & StringResources.GetCachedString(1276407953))
                    sb.Append(StringResources.GetCachedString(1276410728) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.StRate, 2, False) & StringResources.GetCachedString(1276410741))
                    sb.Append(StringResources.GetCachedString(1276410695) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.StValue, 2, False) & StringResources.GetCachedString(1276410704))
                    sb.Append(StringResources.GetCachedString(1276410018))
                ' Cases 1 and 2 write the same elements as the 49-and-above case, inside a
                ' different wrapper.
                Case 1, 2
                    sb.Append(StringResources.GetCachedString(1276410035))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.SimpleNationalCode & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.StBase, 2, False) & StringResources.GetCachedString(1276407953))
                    sb.Append(StringResources.GetCachedString(1276410728) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.StRate, 2, False) & StringResources.GetCachedString(1276410741))
                    sb.Append(StringResources.GetCachedString(1276410695) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.StValue, 2, False) & StringResources.GetCachedString(1276410704))
                    sb.Append(StringResources.GetCachedString(1276409987))
                ' Case 3 writes the product Quantity in place of the base and writes StRate with 4
                ' decimals.
                Case 3
                    sb.Append(StringResources.GetCachedString(1276410000))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.SimpleNationalCode & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276410080) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Quantity, 4, False) & StringResources.GetCachedString(1276410096))
                    sb.Append(StringResources.GetCachedString(1276410049) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.StRate, 4, False) & StringResources.GetCachedString(1276410071))
                    sb.Append(StringResources.GetCachedString(1276410695) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.StValue, 2, False) & StringResources.GetCachedString(1276410704))
                    sb.Append(StringResources.GetCachedString(1276409898))
                ' The short group carries the code alone.
                Case Else
                    sb.Append(StringResources.GetCachedString(1276409915))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.SimpleNationalCode & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276409861))
            End Select
            ' A fixed string ends the simple-national part before the optional code-5 group.
            sb.Append(StringResources.GetCachedString(1276409876))
            ' Code 5 also gets this extra group after the short one. StBase is written only when
            ' positive, StRate only when both StBase and StRate are positive, and StValue always.
            If NORRARA.Numeros.Val(doc.Entries(i).Values.SimpleNationalCode) = 5 Then
                sb.Append(StringResources.GetCachedString(1276409953))
                If doc.Entries(i).Values.StBase > 0 Then
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.StBase, 2, False) & StringResources.GetCachedString(1276407953))
                    If doc.Entries(i).Values.StRate > 0 Then
                        sb.Append(StringResources.GetCachedString(1276410728) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.StRate, 2, False) & StringResources.GetCachedString(1276410741))
                    End If
                End If
                ' StValue is written even when it is zero.
                sb.Append(StringResources.GetCachedString(1276410695) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.StValue, 2, False) & StringResources.GetCachedString(1276410704))
                sb.Append(StringResources.GetCachedString(1276409971))
            End If
            ' A fixed string comes before the IPI group.
            sb.Append(StringResources.GetCachedString(1276409922))
            ' Same case order as the simple-national code: 49 and above first, then 1 or 2, then
            ' 3, then everything else, including 5.
            Select Case NORRARA.Numeros.Val(doc.Entries(i).Values.IpiCode)
                Case Is >= 49
                    sb.Append(StringResources.GetCachedString(1276409933))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.IpiCode & StringResources.GetCachedString(1276407969))
                    ' IpiUnitRate goes into the same tag pair that carries IcmsBase elsewhere in
                    ' the item.
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiUnitRate, 2, False) & StringResources.GetCachedString(1276407953))
                    sb.Append(StringResources.GetCachedString(1276410272) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiDeductible, 2, False) & StringResources.GetCachedString(1276410288))
                    sb.Append(StringResources.GetCachedString(1276410241) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiValue, 2, False) & StringResources.GetCachedString(1276410257))
                    sb.Append(StringResources.GetCachedString(1276410342))
                Case 1, 2
                    sb.Append(StringResources.GetCachedString(1276410362))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.IpiCode & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiUnitRate, 2, False) & StringResources.GetCachedString(1276407953))
                    sb.Append(StringResources.GetCachedString(1276410272) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiDeductible, 2, False) & StringResources.GetCachedString(1276410288))
                    sb.Append(StringResources.GetCachedString(1276410241) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiValue, 2, False) & StringResources.GetCachedString(1276410257))
                    sb.Append(StringResources.GetCachedString(1276410313))
                ' Case 3 writes the product Quantity at 4 decimals in place of IpiUnitRate.
                Case 3
                    sb.Append(StringResources.GetCachedString(1276410333))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.IpiCode & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276410080) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Quantity, 4, False) & StringResources.GetCachedString(1276410096))
                    ' Under code 3, IpiDeductible is written with 4 decimals, against 2 in the
                    ' other cases.
                    sb.Append(StringResources.GetCachedString(1276410049) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiDeductible, 4, False) & StringResources.GetCachedString(1276410071))
                    sb.Append(StringResources.GetCachedString(1276410241) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiValue, 2, False) & StringResources.GetCachedString(1276410257))
                    sb.Append(StringResources.GetCachedString(1276410160))
                ' The short IPI group carries the code alone.
                Case Else
                    sb.Append(StringResources.GetCachedString(1276410116))
                    sb.Append(StringResources.GetCachedString(1276408661) & doc.Entries(i).Values.IpiCode & StringResources.GetCachedString(1276407969))
                    sb.Append(StringResources.GetCachedString(1276410133))
            End Select
            ' A fixed string ends the IPI part before the optional code-5 group.
            sb.Append(StringResources.GetCachedString(1276410219))
            ' Code 5 writes this second group after the short Case Else group, with the same three
            ' values as the 1 or 2 case.
            If NORRARA.Numeros.Val(doc.Entries(i).Values.IpiCode) = 5 Then
                ' Unlike the simple-national code-5 group, none of the three values here is
                ' conditional.
                sb.Append(StringResources.GetCachedString(1276410235))
                sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiUnitRate, 2, False) & StringResources.GetCachedString(1276407953))
                sb.Append(StringResources.GetCachedString(1276410272) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiDeductible, 2, False) & StringResources.GetCachedString(1276410288))
                sb.Append(StringResources.GetCachedString(1276410241) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.IpiValue, 2, False) & StringResources.GetCachedString(1276410257))
                sb.Append(StringResources.GetCachedString(1276410184))
            End If
            ' Written per item only when NeedsContingencyCheck accepts this item's tax code. The
            ' totals section calls it with an empty code.
            If NfceUtilities.NeedsContingencyCheck(doc, doc.Entries(i).Values.Code) Then
                ' All nine breakdown values are written together, and none of them is optional.
                sb.Append(StringResources.GetCachedString(1276410206))
                sb.Append(StringResources.GetCachedString(1276413613) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.Breakdown.IcmsBase, 2, False) & StringResources.GetCachedString(1276413571))
                sb.Append(StringResources.GetCachedString(1276413590) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.Breakdown.IcmsBase, 2, False) & StringResources.GetCachedString(1276413675))
                sb.Append(StringResources.GetCachedString(1276413693) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.Breakdown.IcmsRate, 2, False) & StringResources.GetCachedString(1276413648))
                ' IcmsValue and IpiRate use 4 decimals in this breakdown, and the other values use
                ' 2.
                sb.Append(StringResources.GetCachedString(1276413476) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.Breakdown.IcmsValue, 4, False) & StringResources.GetCachedString(1276413496))
                sb.Append(StringResources.GetCachedString(1276413453) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.Breakdown.IpiBase, 2, False) & StringResources.GetCachedString(1276413536))
                sb.Append(StringResources.GetCachedString(1276413556) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.Breakdown.IpiRate, 4, False) & StringResources.GetCachedString(1276413519))
                sb.Append(StringResources.GetCachedString(1276413863) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.Breakdown.IpiValue, 2, False) & StringResources.GetCachedString(1276413882))
                sb.Append(StringResources.GetCachedString(1276413838) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.Breakdown.PisBase, 2, False) & StringResources.GetCachedString(1276413922))
                sb.Append(StringResources.GetCachedString(1276413943) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.Breakdown.PisValue, 2, False) & StringResources.GetCachedString(1276413896))
                sb.Append(StringResources.GetCachedString(1276413730))
            End If
            ' A fixed string follows the breakdown whether or not the breakdown was written.
            sb.Append(StringResources.GetCachedString(1276413750))
            ' Written for every item once the document has postponed tax, including items whose
            ' own FuelTax or ExemptReliefRate is zero.
            If doc.HasPostponedTax() Then
                ' An item gets either this group or the benefit group, never both, because the
                ' benefit group needs HasPostponedTax to be False.
                sb.Append(StringResources.GetCachedString(1276413703))
                sb.Append(StringResources.GetCachedString(1276413720) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ExemptReliefRate, 2, False) & StringResources.GetCachedString(1276413803))
                ' FuelTax is wrapped in the same opening and closing strings that the benefit
                ' group uses.
                sb.Append(StringResources.GetCachedString(1276410620))
                sb.Append(StringResources.GetCachedString(1276413819) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.FuelTax, 2, False) & StringResources.GetCachedString(1276413769))
                sb.Append(StringResources.GetCachedString(1276410804))
                sb.Append(StringResources.GetCachedString(1276413788))
            End If
            ' The first constant is swapped for the second before CleanText and swapped back
            ' afterwards, so CleanText only sees the second form. Any second-form text already in
            ' FullDescription also comes out as the first form.
            text = Replace(NfceUtilities.CleanText(Replace(doc.Entries(i).Product.FullDescription, StringResources.GetCachedString(1277152209), StringResources.GetCachedString(1276644135)), False, False, False, False), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1277152209))
            ' A FullDescription that cleans to an empty string leaves the element out.
            If text <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276413110) & text & StringResources.GetCachedString(1276413060))
            End If
            ' Closes the item. Every element written for the item since its number sits inside it.
            sb.Append(StringResources.GetCachedString(1276413083))
        Next
        ' The totals part opens with two fixed strings. The first of them also opens the totals in
        ' the compact builder.
        sb.Append(StringResources.GetCachedString(1276413156))
        sb.Append(StringResources.GetCachedString(1276413174))
        ' The ICMS totals reuse the tag pairs of the per-item IcmsBase and IcmsAmount.
        sb.Append(StringResources.GetCachedString(1276407941) & NfceUtilities.FormatDecimalString(doc.Totals.Summary.IcmsBase, 2, False) & StringResources.GetCachedString(1276407953))
        sb.Append(StringResources.GetCachedString(1276408063) & NfceUtilities.FormatDecimalString(doc.Totals.Summary.IcmsValue, 2, False) & StringResources.GetCachedString(1276408009))
        ' This element is always written as zero. No total feeds it.
        sb.Append(StringResources.GetCachedString(1276413126) & NfceUtilities.FormatDecimalString(0, 2, False) & StringResources.GetCachedString(1276413141))
        ' When the check passes, IpiTotal, DiscountTotal and OtherTotal go into the breakdown
        ' elements and the shared rate element gets 0. Otherwise IpiTotal goes into that shared
        ' element.
        If NfceUtilities.NeedsContingencyCheck(doc, String.Empty) Then
            sb.Append(StringResources.GetCachedString(1276413863) & NfceUtilities.FormatDecimalString(doc.Totals.Summary.IpiTotal, 2, False) & StringResources.GetCachedString(1276413882))
            sb.Append(StringResources.GetCachedString(1276413838) & NfceUtilities.FormatDecimalString(doc.Totals.Summary.DiscountTotal, 2, False) & StringResources.GetCachedString(1276413922))
            sb.Append(StringResources.GetCachedString(1276413943) & NfceUtilities.FormatDecimalString(doc.Totals.Summary.OtherTotal, 2, False) & StringResources.GetCachedString(1276413896))
            sb.Append(StringResources.GetCachedString(1276407863) & NfceUtilities.FormatDecimalString(0, 2, False) & StringResources.GetCachedString(1276407808))
        Else
            sb.Append(StringResources.GetCachedString(1276407863) & NfceUtilities.FormatDecimalString(doc.Totals.Summary.IpiTotal, 2, False) & StringResources.GetCachedString(1276407808))
        End If
        ' From here each summary total is written unconditionally with 2 decimals, zero included.
        sb.Append(StringResources.GetCachedString(1276408202) & NfceUtilities.FormatDecimalString(doc.Totals.Summary.IcmsStBase, 2, False) & StringResources.GetCachedString(1276408212))
        sb.Append(StringResources.GetCachedString(1276412969) & NfceUtilities.FormatDecimalString(doc.Totals.Summary.IcmsStValue, 2, False) & StringResources.GetCachedString(1276412981))
        sb.Append(StringResources.GetCachedString(1276408171) & NfceUtilities.FormatDecimalString(doc.Totals.Summary.PisTotal, 2, False) & StringResources.GetCachedString(1276408186))
        sb.Append(StringResources.GetCachedString(1276411713) & NfceUtilities.FormatDecimalString(doc.Totals.Summary.CofinsTotal, 2, False) & StringResources.GetCachedString(1276411735))
        sb.Append(StringResources.GetCachedString(1276409838) & NfceUtilities.FormatDecimalString(doc.Totals.Summary.ProductsTotal, 2, False) & StringResources.GetCachedString(1276409848))
        ' These three read the plain Totals fields, not the Summary fields with similar names.
        sb.Append(StringResources.GetCachedString(1276409001) & NfceUtilities.FormatDecimalString(doc.Totals.DiscountTotal, 2, False) & StringResources.GetCachedString(1276409016))
        sb.Append(StringResources.GetCachedString(1276408968) & NfceUtilities.FormatDecimalString(doc.Totals.FreightTotal, 2, False) & StringResources.GetCachedString(1276408981))
        sb.Append(StringResources.GetCachedString(1276409063) & NfceUtilities.FormatDecimalString(doc.Totals.InsuranceTotal, 2, False) & StringResources.GetCachedString(1276409073))
        ' Only contingency documents carry AdditionalTotal. Others get a fixed element.
        If doc.Header.IsContingency Then
            ' AdditionalTotal is read nowhere else in this builder.
            sb.Append(StringResources.GetCachedString(1276410828) & NfceUtilities.FormatDecimalString(doc.Totals.AdditionalTotal, 2, False) & StringResources.GetCachedString(1276410840))
        Else
            sb.Append(StringResources.GetCachedString(1276412934))
        End If
        ' Exactly one of the two elements carries IbsTotal, and the other is written as zero.
        ' Postponed tax moves it to the second element.
        If doc.HasPostponedTax() Then
            ' Both elements reuse FuelTax tag pairs. The first matches the benefit group and the
            ' second the postponed-tax group, so IbsTotal sits in the same slot the items used.
            sb.Append(StringResources.GetCachedString(1276410440) & NfceUtilities.FormatDecimalString(0, 2, False) & StringResources.GetCachedString(1276410453))
            sb.Append(StringResources.GetCachedString(1276413819) & NfceUtilities.FormatDecimalString(doc.Totals.Reform.IbsTotal, 2, False) & StringResources.GetCachedString(1276413769))
        Else
            sb.Append(StringResources.GetCachedString(1276410440) & NfceUtilities.FormatDecimalString(doc.Totals.Reform.IbsTotal, 2, False) & StringResources.GetCachedString(1276410453))
            sb.Append(StringResources.GetCachedString(1276413819) & NfceUtilities.FormatDecimalString(0, 2, False) & StringResources.GetCachedString(1276413769))
        End If
        ' ProductTotal, ServiceTotal, OtherTotal and PaidTotal are always written, zero included.
        sb.Append(StringResources.GetCachedString(1276410695) & NfceUtilities.FormatDecimalString(doc.Totals.ProductTotal, 2, False) & StringResources.GetCachedString(1276410704))
        sb.Append(StringResources.GetCachedString(1276410241) & NfceUtilities.FormatDecimalString(doc.Totals.ServiceTotal, 2, False) & StringResources.GetCachedString(1276410257))
        sb.Append(StringResources.GetCachedString(1276409024) & NfceUtilities.FormatDecimalString(doc.Totals.OtherTotal, 2, False) & StringResources.GetCachedString(1276409043))
        sb.Append(StringResources.GetCachedString(1276412952) & NfceUtilities.FormatDecimalString(doc.Totals.PaidTotal, 2, False) & StringResources.GetCachedString(1276413028))
        ' Only a positive document discount writes this element. Its Description and Reason go to
        ' the optional entries near the end, each tested on its own.
        If doc.Totals.Discount.Amount > 0 Then
            sb.Append(StringResources.GetCachedString(1276408777) & NfceUtilities.FormatDecimalString(doc.Totals.Discount.Amount, 2, False) & StringResources.GetCachedString(1276408798))
        End If
        sb.Append(StringResources.GetCachedString(1276413041))
        ' The group appears if either amount is positive, and each part inside it only when its
        ' own amount is positive.
        If doc.Totals.Amounts.Discount > 0 Or doc.Totals.Amounts.Gross > 0 Then
            sb.Append(StringResources.GetCachedString(1276412998))
            If doc.Totals.Amounts.Gross > 0 Then
                sb.Append(StringResources.GetCachedString(1276413014))
                ' Gross is always written before Discount when both are present, whatever their
                ' sizes.
                sb.Append(NfceUtilities.FormatDecimalString(doc.Totals.Amounts.Gross, 2, False))
                sb.Append(StringResources.GetCachedString(1276413350))
            End If
            If doc.Totals.Amounts.Discount > 0 Then
                sb.Append(StringResources.GetCachedString(1276413367))
                sb.Append(NfceUtilities.FormatDecimalString(doc.Totals.Amounts.Discount, 2, False))
                sb.Append(StringResources.GetCachedString(1276413322))
            End If
            sb.Append(StringResources.GetCachedString(1276413342))
        End If
        ' Two fixed strings open the transport part.
        sb.Append(StringResources.GetCachedString(1276413423))
        sb.Append(StringResources.GetCachedString(1276413438))
        ' Modality is written as its enum integer with no clamping.
        sb.Append(StringResources.GetCachedString(1276413385) & CStr(CInt(doc.TransportInfo.Modality)) & StringResources.GetCachedString(1276413406))
        ' The carrier block needs a non-blank Document. Plate, Route, Rntc, Rntrc and City inside
        ' it are each optional.
        If Trim(doc.TransportInfo.Document) <> String.Empty Then
            ' Opens the carrier block, which is closed after City.
            sb.Append(StringResources.GetCachedString(1276413228))
            If Trim(doc.TransportInfo.Plate) <> String.Empty Then
                ' IsTrailer only picks which of the two name tag pairs holds Plate.
                If doc.TransportInfo.IsTrailer Then
                    sb.Append(StringResources.GetCachedString(1276407109) & doc.TransportInfo.Plate & StringResources.GetCachedString(1276407121))
                Else
                    sb.Append(StringResources.GetCachedString(1276407150) & doc.TransportInfo.Plate & StringResources.GetCachedString(1276407163))
                End If
            End If
            ' Document is written cleaned, while the blank test above used the raw value, trimmed.
            sb.Append(StringResources.GetCachedString(1276406307) & NfceUtilities.CleanText(doc.TransportInfo.Document, False, False, False, False) & StringResources.GetCachedString(1276406317))
            If Trim(doc.TransportInfo.Route) <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276406434) & doc.TransportInfo.Route & StringResources.GetCachedString(1276406441))
            End If
            ' Rntc and Rntrc are cleaned and then trimmed, and each is left out when that leaves
            ' nothing.
            text = Trim(NfceUtilities.CleanText(doc.TransportInfo.Rntc, False, False, False, False))
            If text <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276413187) & text & StringResources.GetCachedString(1276413202))
            End If
            text = Trim(NfceUtilities.CleanText(doc.TransportInfo.Rntrc, False, False, False, False))
            If text <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276406681) & text & StringResources.GetCachedString(1276406762))
            End If
            ' City is trimmed but not cleaned.
            text = Trim(doc.TransportInfo.City)
            If text <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276406772) & text & StringResources.GetCachedString(1276406723))
            End If
            ' Closes the carrier block.
            sb.Append(StringResources.GetCachedString(1276413282))
        End If
        ' Written when either Uf or PostalCode is non-blank, each trimmed and uppercased.
        If Trim(UCase(doc.TransportInfo.Uf)) <> String.Empty Or Trim(UCase(doc.TransportInfo.PostalCode)) <> String.Empty Then
            ' Opens the location block.
            sb.Append(StringResources.GetCachedString(1276413302))
            text = Trim(UCase(doc.TransportInfo.Uf))
            ' Uf and PostalCode are each tested and written in their trimmed, uppercased form, so
            ' either can appear without the other.
            If text <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276413253) & text & StringResources.GetCachedString(1276413271))
            End If
            text = Trim(UCase(doc.TransportInfo.PostalCode))
            If text <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276406772) & text & StringResources.GetCachedString(1276406723))
            End If
            ' Closes the location block.
            sb.Append(StringResources.GetCachedString(1276412582))
        End If
        sb.Append(StringResources.GetCachedString(1276412602))
        ' Volumes is an Integer written with CStr, always.
        sb.Append(StringResources.GetCachedString(1276412550) & CStr(doc.TransportInfo.Volumes) & StringResources.GetCachedString(1276412563))
        ' Brand, Species and Numbering are each cleaned, trimmed and left out when empty.
        text = Trim(NfceUtilities.CleanText(doc.TransportInfo.Brand, False, False, False, False))
        If text <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276412573) & text & StringResources.GetCachedString(1276412649))
        End If
        text = Trim(NfceUtilities.CleanText(doc.TransportInfo.Species, False, False, False, False))
        If text <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276412666) & text & StringResources.GetCachedString(1276412612))
        End If
        text = Trim(NfceUtilities.CleanText(doc.TransportInfo.Numbering, False, False, False, False))
        If text <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276412631) & text & StringResources.GetCachedString(1276412448))
        End If
        ' Weights use 3 decimals.
        sb.Append(StringResources.GetCachedString(1276412466) & NfceUtilities.FormatDecimalString(doc.TransportInfo.NetWeight, 3, False) & StringResources.GetCachedString(1276412476))
        sb.Append(StringResources.GetCachedString(1276412431) & NfceUtilities.FormatDecimalString(doc.TransportInfo.GrossWeight, 3, False) & StringResources.GetCachedString(1276412441))
        ' Two fixed strings end the volume part.
        sb.Append(StringResources.GetCachedString(1276412520))
        sb.Append(StringResources.GetCachedString(1276412533))
        ' Billing is written only for non-Consumidor documents with at least one installment.
        If doc.Header.EmissionKind <> OutputKind.Consumidor AndAlso doc.PaymentSummary.InstallmentCount > 0 Then
            ' Opens the billing block. Only this block sets primaryInstallment, so the
            ' primary-installment entry near the end depends on it.
            sb.Append(StringResources.GetCachedString(1276412485))
            ' The change sub-block depends on a non-blank Change.Description, not on Change.Value.
            If Not String.IsNullOrWhiteSpace(doc.PaymentSummary.Change.Description) Then
                sb.Append(StringResources.GetCachedString(1276412502))
                sb.Append(StringResources.GetCachedString(1276412834) & doc.PaymentSummary.Change.Description & StringResources.GetCachedString(1276412847))
                ' The result of FormatUfSigla on Series picks the layout. A match writes one value
                ' element, and any other result adds a zero element after it.
                Select Case NfceUtilities.FormatUfSigla(doc.Header.Series)
                    Case StringResources.GetCachedString(1276974383)
                        ' The matching branch and Case Else write the same value element. Case
                        ' Else adds a zero element in the pair also used for the product Surcharge
                        ' and InsuranceTotal.
                        sb.Append(StringResources.GetCachedString(1276412857) & NfceUtilities.FormatDecimalString(doc.PaymentSummary.Change.Value, 2, False) & StringResources.GetCachedString(1276412811))
                    Case Else
                        sb.Append(StringResources.GetCachedString(1276412857) & NfceUtilities.FormatDecimalString(doc.PaymentSummary.Change.Value, 2, False) & StringResources.GetCachedString(1276412811))
                        sb.Append(StringResources.GetCachedString(1276409063) & NfceUtilities.FormatDecimalString(0, 2, False) & StringResources.GetCachedString(1276409073))
                End Select
                ' Change.Value is written a second time, in another element, after the
                ' layout-specific part.
                sb.Append(StringResources.GetCachedString(1276412826) & NfceUtilities.FormatDecimalString(doc.PaymentSummary.Change.Value, 2, False) & StringResources.GetCachedString(1276412903))
                ' Closes the change sub-block.
                sb.Append(StringResources.GetCachedString(1276412913))
            End If
            ' InstallmentCount, not Installments.Length, bounds this loop.
            For i = 0 To doc.PaymentSummary.InstallmentCount - 1
                sb.Append(StringResources.GetCachedString(1276412866))
                ' Later installments overwrite earlier ones, so the last installment flagged
                ' IsPrimary wins. The stored value is the 0-based index, not the installment
                ' Number.
                If doc.PaymentSummary.Installments(i).IsPrimary Then
                    primaryInstallment = i
                End If
                ' Installment Number is a string written raw.
                sb.Append(StringResources.GetCachedString(1276412878) & doc.PaymentSummary.Installments(i).Number & StringResources.GetCachedString(1276412891))
                ' DueDate is formatted the same way as the contingency dates.
                sb.Append(StringResources.GetCachedString(1276412709) & NORRARA.Formatacao.Formata_Data(doc.PaymentSummary.Installments(i).DueDate, NORRARA.Formatacao.FormatoDatas.AAAA_MM_DD).Replace("/"c, "-"c) & StringResources.GetCachedString(1276412727))
                ' The installment Amount uses 2 decimals.
                sb.Append(StringResources.GetCachedString(1276412678) & NfceUtilities.FormatDecimalString(doc.PaymentSummary.Installments(i).Amount, 2, False) & StringResources.GetCachedString(1276412691))
                sb.Append(StringResources.GetCachedString(1276412701))
            Next
            ' Closes the billing block.
            sb.Append(StringResources.GetCachedString(1276412782))
        End If
        ' AndAlso binds tighter than OrElse, so this reads as (nothing paid and no installments)
        ' or an Ajuste operation or a Devolucao operation. Either of those two operation types
        ' forces the single zero payment entry even when amounts were paid.
        Dim noPayment As Boolean = doc.PaymentSummary.PaidAmount <= 0 AndAlso doc.PaymentSummary.InstallmentCount <= 0 OrElse doc.Header.OperationType = OperationKind.Ajuste OrElse doc.Header.OperationType = OperationKind.Devolucao
        ' Only the value of paymentNote after the ReadStatusCode call is used below.
        Dim paymentNote As String = String.Empty
        ' A code of zero or less falls back to 99, the PaymentMethod.Outros value, for change and
        ' balancing entries.
        Dim defaultPaymentCode As Integer = CInt(AccountingRules.ReadStatusCode(paymentNote))
        ' Example: a status code of 0 or -3 gives 99, while 17 stays 17.
        If defaultPaymentCode <= 0 Then
            defaultPaymentCode = 99
        End If
        ' The note is read back after the status call and normalised only when non-empty. An empty
        ' note leaves each use site to take its own fallback constant.
        If paymentNote <> String.Empty Then
            ' Symbols are stripped before accents, in the same order as for the contingency
            ' Reference.
            paymentNote = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(paymentNote, False, False, True, String.Empty, False, False, True, False))
        End If
        ' Consumidor documents list each header payment. Other documents build entries from
        ' PaymentSummary instead.
        If doc.Header.EmissionKind = OutputKind.Consumidor Then
            If doc.Header.Payments IsNot Nothing AndAlso doc.Header.Payments.Length > 0 Then
                ' Opens the payments wrapper. A Consumidor document with no header payments writes
                ' no wrapper at all.
                sb.Append(StringResources.GetCachedString(1276412792))
                For Each payment As PaymentEntry In doc.Header.Payments
                    ' Padrao payments are skipped, so a list of only Padrao entries yields an
                    ' empty payments wrapper.
                    If payment.Method <> PaymentMethod.Padrao Then
                        ' Opens one payment entry.
                        sb.Append(StringResources.GetCachedString(1276412740))
                        ' The method number goes through ImpZeros with width 2.
                        sb.Append(StringResources.GetCachedString(1276412759) & NORRARA.Formatacao.ImpZeros(CStr(CInt(payment.Method)), 2, False, True, False) & StringResources.GetCachedString(1276412064))
                        ' Only Outros gets the note element. An empty note writes this site's
                        ' fallback constant.
                        If payment.Method = PaymentMethod.Outros Then
                            sb.Append(StringResources.GetCachedString(1276412082) & If(paymentNote = String.Empty, StringResources.GetCachedString(1276412095), paymentNote) & StringResources.GetCachedString(1276412045))
                        End If
                        ' Amount is written with 2 decimals, zero included.
                        sb.Append(StringResources.GetCachedString(1276412063) & NfceUtilities.FormatDecimalString(payment.Amount, 2, False) & StringResources.GetCachedString(1276412136))
                        ' Card payments get one extra fixed element.
                        If payment.Method = PaymentMethod.Cartao_Credito OrElse payment.Method = PaymentMethod.Cartao_Debito Then
                            sb.Append(StringResources.GetCachedString(1276412154))
                        End If
                        ' Closes the payment entry.
                        sb.Append(StringResources.GetCachedString(1276411942))
                    End If
                Next
                ' Change is written only when the payments sum to more than PaidTotal.
                If doc.GetChangeAmount() > 0 Then
                    ' GetChangeAmount is called twice and gives the same result both times,
                    ' because doc does not change between the calls.
                    sb.Append(StringResources.GetCachedString(1276411958) & NfceUtilities.FormatDecimalString(doc.GetChangeAmount(), 2, False) & StringResources.GetCachedString(1276411905))
                End If
                ' Closes the Consumidor payments wrapper.
                sb.Append(StringResources.GetCachedString(1276411921))
            End If
        Else
            ' Non-Consumidor documents always write the payments wrapper, even when no amounts
            ' exist.
            sb.Append(StringResources.GetCachedString(1276412792))
            ' HasPostponedTax needs a Devolucao operation, so a non-Consumidor document with
            ' postponed tax always takes this single zero entry.
            If noPayment Then
                ' The zero entry writes a fixed method element rather than a method code.
                sb.Append(StringResources.GetCachedString(1276412740))
                sb.Append(StringResources.GetCachedString(1276412002))
                sb.Append(StringResources.GetCachedString(1276412063) & NfceUtilities.FormatDecimalString(0, 2, False) & StringResources.GetCachedString(1276412136))
                sb.Append(StringResources.GetCachedString(1276411942))
            Else
                ' The summary entry needs both a positive PaidAmount and a non-Padrao method.
                If doc.PaymentSummary.PaidAmount > 0 AndAlso doc.PaymentSummary.Method <> PaymentMethod.Padrao Then
                    sb.Append(StringResources.GetCachedString(1276412740))
                    ' Example: Pix gives 17 and Outros gives 99. The value 99 also triggers the
                    ' note element below.
                    Dim summaryCode As Integer = CInt(doc.PaymentSummary.Method)
                    sb.Append(StringResources.GetCachedString(1276412759) & NORRARA.Formatacao.ImpZeros(CStr(summaryCode), 2, False, True, False) & StringResources.GetCachedString(1276412064))
                    ' 99 is the value of PaymentMethod.Outros.
                    If summaryCode = 99 Then
                        sb.Append(StringResources.GetCachedString(1276412082) & If(paymentNote = String.Empty, StringResources.GetCachedString(1276412020), paymentNote) & StringResources.GetCachedString(1276412045))
                    End If
                    sb.Append(StringResources.GetCachedString(1276412063) & NfceUtilities.FormatDecimalString(doc.PaymentSummary.PaidAmount, 2, False) & StringResources.GetCachedString(1276412136))
                    sb.Append(StringResources.GetCachedString(1276411942))
                End If
                ' The change entry does not depend on the summary entry, so one document can carry
                ' both.
                If doc.PaymentSummary.Change.Value > 0 Then
                    sb.Append(StringResources.GetCachedString(1276412740))
                    Dim paymentCode As Integer = defaultPaymentCode
                    ' Change uses the first header payment's method when one exists, and the
                    ' default code otherwise.
                    If doc.Header.Payments IsNot Nothing AndAlso doc.Header.Payments.Length > 0 Then
                        ' The first header payment's method is used as it is, and later header
                        ' payments are ignored here.
                        paymentCode = CInt(doc.Header.Payments(0).Method)
                    End If
                    ' Example: a first header payment of Cartao_Credito passes 3 through ImpZeros
                    ' with width 2.
                    sb.Append(StringResources.GetCachedString(1276412759) & NORRARA.Formatacao.ImpZeros(CStr(paymentCode), 2, False, True, False) & StringResources.GetCachedString(1276412064))
                    If paymentCode = 99 Then
                        sb.Append(StringResources.GetCachedString(1276412082) & If(paymentNote = String.Empty, StringResources.GetCachedString(1277155322), paymentNote) & StringResources.GetCachedString(1276412045))
                    End If
                    sb.Append(StringResources.GetCachedString(1276412063) & NfceUtilities.FormatDecimalString(doc.PaymentSummary.Change.Value, 2, False) & StringResources.GetCachedString(1276412136))
                    sb.Append(StringResources.GetCachedString(1276411942))
                End If
                ' Balances the payment entries against Totals.PaidTotal. Example: PaidTotal
                ' 100.00, PaidAmount 80.00 and Change.Value 30.00 give paidSum 110.00, so an extra
                ' entry of 10.00 goes out with the default code. PaidAmount 60.00 with no change
                ' gives paidSum 60.00, so an extra zero entry goes out. Equal sums add nothing.
                Dim paidSum As Double = doc.PaymentSummary.Change.Value + doc.PaymentSummary.PaidAmount
                ' When written, the balancing entry always comes after the summary and change
                ' entries.
                If doc.Totals.PaidTotal > paidSum Then
                    sb.Append(StringResources.GetCachedString(1276412740))
                    sb.Append(StringResources.GetCachedString(1276412002))
                    sb.Append(StringResources.GetCachedString(1276412063) & NfceUtilities.FormatDecimalString(0, 2, False) & StringResources.GetCachedString(1276412136))
                    sb.Append(StringResources.GetCachedString(1276411942))
                ElseIf doc.Totals.PaidTotal < paidSum Then
                    sb.Append(StringResources.GetCachedString(1276412740))
                    ' The balancing entry always uses the default code, never the header payment
                    ' method.
                    Dim changeCode As Integer = defaultPaymentCode
                    sb.Append(StringResources.GetCachedString(1276412759) & NORRARA.Formatacao.ImpZeros(CStr(changeCode), 2, False, True, False) & StringResources.GetCachedString(1276412064))
                    If changeCode = 99 Then
                        sb.Append(StringResources.GetCachedString(1276412082) & If(paymentNote = String.Empty, StringResources.GetCachedString(1277155322), paymentNote) & StringResources.GetCachedString(1276412045))
                    End If
                    ' The amount is paidSum minus PaidTotal, which is positive in this branch.
                    sb.Append(StringResources.GetCachedString(1276412063) & NfceUtilities.FormatDecimalString(paidSum - doc.Totals.PaidTotal, 2, False) & StringResources.GetCachedString(1276412136))
                    sb.Append(StringResources.GetCachedString(1276411942))
                End If
            End If
            ' Closes the payments wrapper written for non-Consumidor documents.
            sb.Append(StringResources.GetCachedString(1276411921))
        End If
        ' AdditionalInfo2 is written whenever AdditionalInfo1 qualifies, even if it is blank.
        If doc.Header.ShowSummary = TriState.True AndAlso Not String.IsNullOrWhiteSpace(doc.Header.AdditionalInfo1) Then
            ' Opens the additional-info block.
            sb.Append(StringResources.GetCachedString(1276411986))
            ' AdditionalInfo1 goes into the tag pair used for non-company names.
            sb.Append(StringResources.GetCachedString(1276407150) & doc.Header.AdditionalInfo1 & StringResources.GetCachedString(1276407163))
            ' AdditionalInfo2 is written raw, even when Nothing or blank.
            sb.Append(StringResources.GetCachedString(1276412326) & doc.Header.AdditionalInfo2 & StringResources.GetCachedString(1276412347))
            sb.Append(StringResources.GetCachedString(1276412301))
        End If
        ' Opens the closing information part.
        sb.Append(StringResources.GetCachedString(1276412390))
        ' A blank Contact or Operator is written as a fixed constant, so both elements are always
        ' present.
        text = Trim(NfceUtilities.CleanText(doc.Header.Identity.Contact, False, False, False, False))
        ' The fallback is the same constant used for a blank StateRegistration.
        sb.Append(StringResources.GetCachedString(1276412406) & If(text = String.Empty, StringResources.GetCachedString(1276641373), text) & StringResources.GetCachedString(1276412357))
        text = Trim(NfceUtilities.CleanText(doc.Header.Identity.Operator, False, False, False, False))
        sb.Append(StringResources.GetCachedString(1276412377) & If(text = String.Empty, StringResources.GetCachedString(1276641373), text) & StringResources.GetCachedString(1276412200))
        ' Writes the 0-based index recorded in the installment loop. Example: a primary third
        ' installment writes 2.
        If primaryInstallment >= 0 Then
            ' Each optional entry below has its own opening string and shares the value and
            ' closing strings with the others.
            sb.Append(StringResources.GetCachedString(1276412216))
            sb.Append(StringResources.GetCachedString(1276412189) & CStr(primaryInstallment) & StringResources.GetCachedString(1276412268))
            sb.Append(StringResources.GetCachedString(1276412284))
        End If
        ' Sender.Country is tested in trimmed form and written untrimmed.
        If Trim(doc.Sender.Country) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276412237))
            sb.Append(StringResources.GetCachedString(1276412189) & doc.Sender.Country & StringResources.GetCachedString(1276412268))
            sb.Append(StringResources.GetCachedString(1276412284))
        End If
        ' The receiver address number is written only when positive.
        If doc.Receiver.AddressNumber > 0 Then
            sb.Append(StringResources.GetCachedString(1276415664))
            sb.Append(StringResources.GetCachedString(1276412189) & CStr(doc.Receiver.AddressNumber) & StringResources.GetCachedString(1276412268))
            sb.Append(StringResources.GetCachedString(1276412284))
        End If
        ' Discount Description and Reason are written raw, each only when non-blank, whatever
        ' Discount.Amount is.
        If Trim(doc.Totals.Discount.Description) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276415636))
            sb.Append(StringResources.GetCachedString(1276412189) & doc.Totals.Discount.Description & StringResources.GetCachedString(1276412268))
            sb.Append(StringResources.GetCachedString(1276412284))
        End If
        If Trim(doc.Totals.Discount.Reason) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276415743))
            sb.Append(StringResources.GetCachedString(1276412189) & doc.Totals.Discount.Reason & StringResources.GetCachedString(1276412268))
            sb.Append(StringResources.GetCachedString(1276412284))
        End If
        ' PaidAmount is written again here with 2 decimals when positive.
        If doc.PaymentSummary.PaidAmount > 0 Then
            sb.Append(StringResources.GetCachedString(1276415521))
            sb.Append(StringResources.GetCachedString(1276412189) & NfceUtilities.FormatDecimalString(doc.PaymentSummary.PaidAmount, 2, False) & StringResources.GetCachedString(1276412268))
            sb.Append(StringResources.GetCachedString(1276412284))
        End If
        ' A fixed string ends the optional entries.
        sb.Append(StringResources.GetCachedString(1276415499))
        ' Same test as the first Reference branch of the receiver name. And evaluates all three
        ' parts, which is harmless for Boolean operands.
        If Not doc.Header.IsOnline And Not doc.Header.IsContingency And UCase(doc.Receiver.Address.City) = StringResources.GetCachedString(1277113877) Then
            sb.Append(StringResources.GetCachedString(1276415512))
            ' The sender City and ZipCode are both written raw here, while the sender address
            ' block cleaned ZipCode.
            sb.Append(StringResources.GetCachedString(1276415592) & doc.Sender.Address.City & StringResources.GetCachedString(1276415612))
            sb.Append(StringResources.GetCachedString(1276415569) & doc.Sender.Address.ZipCode & StringResources.GetCachedString(1276415914))
            sb.Append(StringResources.GetCachedString(1276415935))
        End If
        ' The note is appended as returned, without CleanText, and only when non-blank.
        Dim legacyNote As String = NfceUtilities.GetLegacyDateNote(doc.Header.Identity.Issuer, doc.Sender.Address.City)
        If Not String.IsNullOrWhiteSpace(legacyNote) Then
            ' The note is inserted as raw text, so whatever GetLegacyDateNote returns becomes part
            ' of the markup checked below.
            sb.Append(legacyNote)
        End If
        ' Two fixed strings close the document.
        sb.Append(StringResources.GetCachedString(1276415884))
        sb.Append(StringResources.GetCachedString(1276415900))
        ' The builder is turned into text once, after the last Append.
        Dim result As String = sb.ToString()
        sb = Nothing
        ' Either failed check returns an empty string, with the reason left in errorMessage.
        ' Callers must treat an empty result as failure.
        If Not XmlValidator.IsValidXml(result, errorMessage, False) Then
            result = String.Empty
        ElseIf Not XmlValidator.ValidateXmlSchema(result, errorMessage, False, XmlValidator.ValidationMode.Padrao) Then
            result = String.Empty
        End If
        ' On success the built text is returned unchanged.
        Return result
    End Function

    ''' <summary>
    ''' Builds the shorter service variant with its own layout and precision, under the same
    ''' empty-on-failure rule and StatusFlag reset as the full builder.
    ''' </summary>
    Public Shared Function BuildCompactText(ByRef doc As Document, ByRef errorMessage As String) As String
        ' The builder starts with the same opening string the full builder appends first.
        Dim sb As New System.Text.StringBuilder(StringResources.GetCachedString(1276404032))
        ' i and text play the same roles as in the full builder: i indexes the item and
        ' installment loops, and text is the scratch value.
        Dim i As Integer
        Dim text As String
        ' Three fixed strings follow the opening one.
        sb.Append(StringResources.GetCachedString(1276397784))
        sb.Append(StringResources.GetCachedString(1276415977))
        sb.Append(StringResources.GetCachedString(1276415946))
        ' Width 9 here against 8 in the full builder.
        sb.Append(StringResources.GetCachedString(1276415953) & NORRARA.Formatacao.ImpZeros(CStr(doc.Header.Number), 9, False, True, False) & StringResources.GetCachedString(1276415776))
        sb.Append(StringResources.GetCachedString(1276415792))
        ' StateCode is handled as in the full builder, trimmed and uppercased.
        sb.Append(StringResources.GetCachedString(1276407370) & UCase(Trim(doc.Header.StateCode)) & StringResources.GetCachedString(1276407380))
        ' Environment uses a different tag pair from the full builder.
        sb.Append(StringResources.GetCachedString(1276415748) & CStr(doc.Header.Environment) & StringResources.GetCachedString(1276415767))
        ' Only the issue date is written, formatted like the due dates, with no time part.
        sb.Append(StringResources.GetCachedString(1276415847) & NORRARA.Formatacao.Formata_Data(doc.Header.IssueDate, NORRARA.Formatacao.FormatoDatas.AAAA_MM_DD).Replace("/"c, "-"c) & StringResources.GetCachedString(1276415856))
        ' Decided by CancelTime being non-blank. The full builder decides by CancelDate instead.
        If Trim(doc.Header.CancelTime) <> String.Empty Then
            ' Formata_Hora receives the trimmed CancelTime.
            sb.Append(StringResources.GetCachedString(1276415810) & NORRARA.Formatacao.Formata_Hora(Trim(doc.Header.CancelTime), False) & StringResources.GetCachedString(1276415823))
        Else
            ' Without a CancelTime a fixed element takes its place, so this position is never
            ' empty.
            sb.Append(StringResources.GetCachedString(1276415833))
        End If
        ' The same inverted online flag as in the full builder.
        sb.Append(StringResources.GetCachedString(1276407804) & CStr(If(doc.Header.IsOnline, 0, 1)) & StringResources.GetCachedString(1276407753))
        ' Issuer is written raw.
        sb.Append(StringResources.GetCachedString(1276406425) & doc.Header.Identity.Issuer & StringResources.GetCachedString(1276406507))
        ' Narrower than the full builder: only 1 and 2 pass through here, and anything else
        ' becomes ProcessingKind.Normal. Or evaluates both sides, which is harmless for these two
        ' comparisons.
        sb.Append(StringResources.GetCachedString(1276407573) & CStr(CInt(If(doc.Header.ProcessingMode < 1 Or doc.Header.ProcessingMode > 2, ProcessingKind.Normal, doc.Header.ProcessingMode))) & StringResources.GetCachedString(1276407655))
        ' Normal Situation writes one constant and every other Situation the other.
        sb.Append(StringResources.GetCachedString(1276407670) & If(doc.Header.Situation = Situation.Normal, StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1276871452)) & StringResources.GetCachedString(1276407617))
        ' The extra element is written only for the Contingencia protocol flag.
        If doc.Header.Identity.Flag = ProtocolFlag.Contingencia Then
            sb.Append(StringResources.GetCachedString(1276415158))
        End If
        sb.Append(StringResources.GetCachedString(1276415121))
        ' DocumentModel is written as its integer.
        sb.Append(StringResources.GetCachedString(1276415212) & CStr(CInt(doc.Header.DocumentModel)) & StringResources.GetCachedString(1276415168))
        ' Resets the caller's StatusFlag through ByRef, as the full builder does. This variant
        ' never writes the flag.
        doc.Header.StatusFlag = StatusKind.Nenhum
        ' Four fixed strings lead into the sender name.
        sb.Append(StringResources.GetCachedString(1276415189))
        sb.Append(StringResources.GetCachedString(1276415030))
        sb.Append(StringResources.GetCachedString(1276415075))
        sb.Append(StringResources.GetCachedString(1276415087))
        ' The sender name always goes into the element the full builder uses for non-company
        ' senders, whatever IsCompany says.
        sb.Append(StringResources.GetCachedString(1276407150) & doc.Sender.Name & StringResources.GetCachedString(1276407163))
        ' The sender Email is cleaned, as in the full builder.
        sb.Append(StringResources.GetCachedString(1276406307) & NfceUtilities.CleanText(doc.Sender.Email, False, False, False, False) & StringResources.GetCachedString(1276406317))
        ' The sender's own Phone is cleaned and always written. The address phone below is written
        ' raw.
        sb.Append(StringResources.GetCachedString(1276405848) & NfceUtilities.CleanText(doc.Sender.Phone, False, False, False, False) & StringResources.GetCachedString(1276406183))
        ' Sender.Country is written raw and always, while the full builder writes it only when
        ' non-blank.
        sb.Append(StringResources.GetCachedString(1276415097) & doc.Sender.Country & StringResources.GetCachedString(1276415048))
        sb.Append(StringResources.GetCachedString(1276415064))
        sb.Append(StringResources.GetCachedString(1276406290) & NfceUtilities.CleanText(doc.Sender.Address.Street, False, False, False, False) & StringResources.GetCachedString(1276406303))
        ' The same StateRegistration fallback as in the full builder.
        sb.Append(StringResources.GetCachedString(1276406377) & If(Trim(doc.Sender.Address.StateRegistration) = String.Empty, StringResources.GetCachedString(1276641373), Trim(doc.Sender.Address.StateRegistration)) & StringResources.GetCachedString(1276406389))
        If Trim(doc.Sender.Address.Complement) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276406342) & doc.Sender.Address.Complement & StringResources.GetCachedString(1276406355))
        End If
        sb.Append(StringResources.GetCachedString(1276406365) & NfceUtilities.CleanText(If(Trim(doc.Sender.Address.Neighborhood) = String.Empty, StringResources.GetCachedString(1276380010), doc.Sender.Address.Neighborhood), False, False, False, False) & StringResources.GetCachedString(1276406701))
        ' CityCode goes through CStr and then CleanText here.
        sb.Append(StringResources.GetCachedString(1276406658) & NfceUtilities.CleanText(CStr(doc.Sender.Address.CityCode), False, False, False, False) & StringResources.GetCachedString(1276406671))
        sb.Append(StringResources.GetCachedString(1276406681) & NfceUtilities.CleanText(doc.Sender.Address.ZipCode, False, False, False, False) & StringResources.GetCachedString(1276406762))
        sb.Append(StringResources.GetCachedString(1276406772) & doc.Sender.Address.City & StringResources.GetCachedString(1276406723))
        sb.Append(StringResources.GetCachedString(1276406735) & doc.Sender.Address.State & StringResources.GetCachedString(1276406747))
        sb.Append(StringResources.GetCachedString(1276406564) & CStr(doc.Sender.Address.CountryCode) & StringResources.GetCachedString(1276406582))
        sb.Append(StringResources.GetCachedString(1276406529) & NfceUtilities.CleanText(doc.Sender.Address.Country, False, False, False, False) & StringResources.GetCachedString(1276406547))
        ' A fixed string comes before the sender address phone.
        sb.Append(StringResources.GetCachedString(1276415396))
        sb.Append(StringResources.GetCachedString(1276406626) & doc.Sender.Address.Phone & StringResources.GetCachedString(1276406639))
        ' A blank sender Complement writes nothing here, where the full builder writes a fixed
        ' element.
        If Trim(doc.Sender.Complement) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276406434) & doc.Sender.Complement & StringResources.GetCachedString(1276406441))
        End If
        ' Normal maps to 1, and every other ReportKind, Complementar included, maps to 3.
        Dim reportCode As Integer = 0
        Select Case doc.ReportKind
            Case ReportKind.Normal
                reportCode = 1
            Case ReportKind.Complementar
                reportCode = 3
            Case Else
                reportCode = 3
        End Select
        ' Example: Normal writes 1, and Ajuste writes 3.
        sb.Append(StringResources.GetCachedString(1276415409) & CStr(reportCode) & StringResources.GetCachedString(1276415364))
        ' Two fixed strings lead into the receiver.
        sb.Append(StringResources.GetCachedString(1276415384))
        sb.Append(StringResources.GetCachedString(1276415467))
        ' The receiver name follows IsCompany, unlike the sender name in this builder.
        If doc.Receiver.IsCompany Then
            sb.Append(StringResources.GetCachedString(1276407109) & doc.Receiver.Name & StringResources.GetCachedString(1276407121))
        Else
            sb.Append(StringResources.GetCachedString(1276407150) & doc.Receiver.Name & StringResources.GetCachedString(1276407163))
        End If
        ' The receiver Email is always written raw, with no Consumidor skip.
        sb.Append(StringResources.GetCachedString(1276406307) & doc.Receiver.Email & StringResources.GetCachedString(1276406317))
        sb.Append(StringResources.GetCachedString(1276415476))
        ' This builder always writes the receiver address, with no skip rule.
        sb.Append(StringResources.GetCachedString(1276406290) & NfceUtilities.CleanText(doc.Receiver.Address.Street, False, False, False, False) & StringResources.GetCachedString(1276406303))
        ' Unlike the full builder there is no fallback: a blank StateRegistration, or one matching
        ' the constant case-insensitively, leaves the element out.
        If Trim(doc.Receiver.Address.StateRegistration) <> String.Empty AndAlso UCase(Trim(doc.Receiver.Address.StateRegistration)) <> StringResources.GetCachedString(1276415430) Then
            sb.Append(StringResources.GetCachedString(1276406377) & Trim(doc.Receiver.Address.StateRegistration) & StringResources.GetCachedString(1276406389))
        End If
        ' The receiver address Complement is written only when non-blank, and untrimmed.
        If Trim(doc.Receiver.Address.Complement) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276406342) & doc.Receiver.Address.Complement & StringResources.GetCachedString(1276406355))
        End If
        sb.Append(StringResources.GetCachedString(1276406365) & NfceUtilities.CleanText(If(Trim(doc.Receiver.Address.Neighborhood) = String.Empty, StringResources.GetCachedString(1276380010), doc.Receiver.Address.Neighborhood), False, False, False, False) & StringResources.GetCachedString(1276406701))
        ' Receiver CityCode uses CStr only, without the CleanText applied to the sender CityCode.
        sb.Append(StringResources.GetCachedString(1276406658) & CStr(doc.Receiver.Address.CityCode) & StringResources.GetCachedString(1276406671))
        sb.Append(StringResources.GetCachedString(1276406681) & NfceUtilities.CleanText(doc.Receiver.Address.ZipCode, False, False, False, False) & StringResources.GetCachedString(1276406762))
        sb.Append(StringResources.GetCachedString(1276406772) & doc.Receiver.Address.City & StringResources.GetCachedString(1276406723))
        sb.Append(StringResources.GetCachedString(1276406735) & doc.Receiver.Address.State & StringResources.GetCachedString(1276406747))
        sb.Append(StringResources.GetCachedString(1276406564) & CStr(doc.Receiver.Address.CountryCode) & StringResources.GetCachedString(1276406582))
        sb.Append(StringResources.GetCachedString(1276406529) & NfceUtilities.CleanText(doc.Receiver.Address.Country, False, False, False, False) & StringResources.GetCachedString(1276406547))
        sb.Append(StringResources.GetCachedString(1276415436))
        ' Each of these four optional receiver fields is tested in trimmed form and written
        ' untrimmed.
        If Trim(doc.Receiver.Country) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276415097) & doc.Receiver.Country & StringResources.GetCachedString(1276415048))
        End If
        If Trim(doc.Receiver.Complement) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276406434) & doc.Receiver.Complement & StringResources.GetCachedString(1276406441))
        End If
        If Trim(doc.Receiver.Phone) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276405848) & doc.Receiver.Phone & StringResources.GetCachedString(1276406183))
        End If
        If Trim(doc.Receiver.Address.Phone) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276406626) & doc.Receiver.Address.Phone & StringResources.GetCachedString(1276406639))
        End If
        ' Closes the receiver.
        sb.Append(StringResources.GetCachedString(1276415455))
        ' No carrier block unless TransportInfo.Document is non-blank.
        If Trim(doc.TransportInfo.Document) <> String.Empty Then
            sb.Append(StringResources.GetCachedString(1276415273))
            ' Document is cleaned and comes first in the carrier block here, ahead of Plate.
            sb.Append(StringResources.GetCachedString(1276415232) & NfceUtilities.CleanText(doc.TransportInfo.Document, False, False, False, False) & StringResources.GetCachedString(1276415255))
            If Trim(doc.TransportInfo.Plate) <> String.Empty Then
                If doc.TransportInfo.IsTrailer Then
                    sb.Append(StringResources.GetCachedString(1276415339) & doc.TransportInfo.Plate & StringResources.GetCachedString(1276415357))
                Else
                    sb.Append(StringResources.GetCachedString(1276415339) & doc.TransportInfo.Plate & StringResources.GetCachedString(1276415357))
                End If
            End If
            If Trim(doc.TransportInfo.Route) <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276415316) & doc.TransportInfo.Route & StringResources.GetCachedString(1276414638))
            End If
            ' Uf is cleaned and trimmed but, unlike in the full builder, not uppercased.
            text = Trim(NfceUtilities.CleanText(doc.TransportInfo.Uf, False, False, False, False))
            If text <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276414593) & text & StringResources.GetCachedString(1276414613))
            End If
            ' Rntc and Rntrc use their own tag pairs here, different from the full builder's.
            text = Trim(NfceUtilities.CleanText(doc.TransportInfo.Rntc, False, False, False, False))
            If text <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276414702) & text & StringResources.GetCachedString(1276414716))
            End If
            text = Trim(NfceUtilities.CleanText(doc.TransportInfo.Rntrc, False, False, False, False))
            If text <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276414675) & text & StringResources.GetCachedString(1276414497))
            End If
            ' City is trimmed only.
            text = Trim(doc.TransportInfo.City)
            If text <> String.Empty Then
                sb.Append(StringResources.GetCachedString(1276414516) & text & StringResources.GetCachedString(1276414469))
            End If
            ' Written only inside the carrier block, unlike the full builder, which always writes
            ' Modality. Any value above 1 is written as ModalityKind.Emitente.
            sb.Append(StringResources.GetCachedString(1276414491) & CStr(CInt(If(doc.TransportInfo.Modality > 1, ModalityKind.Emitente, doc.TransportInfo.Modality))) & StringResources.GetCachedString(1276414579))
            ' Closes the carrier block.
            sb.Append(StringResources.GetCachedString(1276414536))
        End If
        ' Entries are read by index up to ItemCount - 1, as in the full builder. An ItemCount of 0
        ' or less writes no items.
        For i = 0 To doc.ItemCount - 1
            sb.Append(StringResources.GetCachedString(1276414880))
            ' Example: the third entry, with i = 2, writes 3.
            sb.Append(StringResources.GetCachedString(1276414892) & CStr(i + 1) & StringResources.GetCachedString(1276414910))
            sb.Append(StringResources.GetCachedString(1276414857))
            sb.Append(StringResources.GetCachedString(1276414874) & CStr(doc.Entries(i).Tax.Sequence) & StringResources.GetCachedString(1276414948))
            ' Tax.Index passes through ImpZeros with width 4. Tax.Sequence is written as it is.
            sb.Append(StringResources.GetCachedString(1276414967) & NORRARA.Formatacao.ImpZeros(CStr(doc.Entries(i).Tax.Index), 4, False, True, False) & StringResources.GetCachedString(1276414919))
            ' Ncm and FullDescription are joined with a fixed separator before cleaning, then
            ' trimmed, so a blank description still leaves the Ncm and the separator.
            sb.Append(StringResources.GetCachedString(1276414932) & Trim(NfceUtilities.CleanText(doc.Entries(i).Product.Ncm & StringResources.GetCachedString(1276644595) & doc.Entries(i).Product.FullDescription, False, False, False, False)) & StringResources.GetCachedString(1276414758))
            ' The header Revision is repeated inside every item.
            sb.Append(StringResources.GetCachedString(1276414769) & CStr(doc.Header.Revision) & StringResources.GetCachedString(1276414729))
            ' Name uses the same tag pair as in the full builder's barcode block.
            sb.Append(StringResources.GetCachedString(1276409618) & doc.Entries(i).Product.Name & StringResources.GetCachedString(1276409628))
            ' The compact form uses 2 decimals for quantity and unit value, against 4 and 7 in the
            ' full builder.
            sb.Append(StringResources.GetCachedString(1276409711) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Quantity, 2, False) & StringResources.GetCachedString(1276409721))
            sb.Append(StringResources.GetCachedString(1276414822) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.UnitValue, 2, False) & StringResources.GetCachedString(1276414832))
            sb.Append(StringResources.GetCachedString(1276414787) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Discount, 2, False) & StringResources.GetCachedString(1276414797))
            ' Surcharge appears only when positive.
            If doc.Entries(i).Product.Surcharge > 0 Then
                sb.Append(StringResources.GetCachedString(1276409063) & NfceUtilities.FormatDecimalString(doc.Entries(i).Product.Surcharge, 2, False) & StringResources.GetCachedString(1276409073))
            End If
            ' ImportTax, ImportBase and ImportRate come from Values and are always written. The
            ' taxes below come from Tax.
            sb.Append(StringResources.GetCachedString(1276414812) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ImportTax, 2, False) & StringResources.GetCachedString(1276414127))
            sb.Append(StringResources.GetCachedString(1276414143) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ImportBase, 2, False) & StringResources.GetCachedString(1276414088))
            sb.Append(StringResources.GetCachedString(1276414106) & NfceUtilities.FormatDecimalString(doc.Entries(i).Values.ImportRate, 2, False) & StringResources.GetCachedString(1276414183))
            ' From here each Tax amount is left out when it is zero or negative, so a missing
            ' element means the value was not positive.
            If doc.Entries(i).Tax.IcmsBase > 0 Then
                sb.Append(StringResources.GetCachedString(1276414193) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.IcmsBase, 2, False) & StringResources.GetCachedString(1276414145))
            End If
            If doc.Entries(i).Tax.IcmsRate > 0 Then
                sb.Append(StringResources.GetCachedString(1276414166) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.IcmsRate, 2, False) & StringResources.GetCachedString(1276413991))
            End If
            If doc.Entries(i).Tax.IcmsValue > 0 Then
                sb.Append(StringResources.GetCachedString(1276414005) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.IcmsValue, 2, False) & StringResources.GetCachedString(1276413962))
            End If
            If doc.Entries(i).Tax.IpiBase > 0 Then
                sb.Append(StringResources.GetCachedString(1276413976) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.IpiBase, 2, False) & StringResources.GetCachedString(1276414053))
            End If
            If doc.Entries(i).Tax.IpiRate > 0 Then
                sb.Append(StringResources.GetCachedString(1276414071) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.IpiRate, 2, False) & StringResources.GetCachedString(1276414020))
            End If
            If doc.Entries(i).Tax.IpiValue > 0 Then
                sb.Append(StringResources.GetCachedString(1276414042) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.IpiValue, 2, False) & StringResources.GetCachedString(1276414373))
            End If
            If doc.Entries(i).Tax.PisBase > 0 Then
                sb.Append(StringResources.GetCachedString(1276414389) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.PisBase, 2, False) & StringResources.GetCachedString(1276414340))
            End If
            If doc.Entries(i).Tax.PisRate > 0 Then
                sb.Append(StringResources.GetCachedString(1276414356) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.PisRate, 2, False) & StringResources.GetCachedString(1276414442))
            End If
            If doc.Entries(i).Tax.PisValue > 0 Then
                sb.Append(StringResources.GetCachedString(1276414457) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.PisValue, 2, False) & StringResources.GetCachedString(1276414412))
            End If
            If doc.Entries(i).Tax.CofinsBase > 0 Then
                sb.Append(StringResources.GetCachedString(1276413367) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.CofinsBase, 2, False) & StringResources.GetCachedString(1276413322))
            End If
            If doc.Entries(i).Tax.CofinsRate > 0 Then
                sb.Append(StringResources.GetCachedString(1276414240) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.CofinsRate, 2, False) & StringResources.GetCachedString(1276414256))
            End If
            If doc.Entries(i).Tax.CofinsValue > 0 Then
                sb.Append(StringResources.GetCachedString(1276414209) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.CofinsValue, 2, False) & StringResources.GetCachedString(1276414230))
            End If
            If doc.Entries(i).Tax.IiBase > 0 Then
                sb.Append(StringResources.GetCachedString(1276414308) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.IiBase, 2, False) & StringResources.GetCachedString(1276414325))
            End If
            If doc.Entries(i).Tax.IiValue > 0 Then
                sb.Append(StringResources.GetCachedString(1276414283) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.IiValue, 2, False) & StringResources.GetCachedString(1276414303))
            End If
            If doc.Entries(i).Tax.IbsBase > 0 Then
                sb.Append(StringResources.GetCachedString(1276417712) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.IbsBase, 2, False) & StringResources.GetCachedString(1276417669))
            End If
            If doc.Entries(i).Tax.IbsRate > 0 Then
                sb.Append(StringResources.GetCachedString(1276417695) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.IbsRate, 2, False) & StringResources.GetCachedString(1276417776))
            End If
            ' A fixed string comes before the optional Cbs group.
            sb.Append(StringResources.GetCachedString(1276417738))
            ' The whole group depends on CbsValue alone. A positive IbsValue is dropped when
            ' CbsValue is zero, and inside the group each of IbsValue, CbsBase and CbsRate is
            ' written only when positive.
            If doc.Entries(i).Tax.CbsValue > 0 Then
                sb.Append(StringResources.GetCachedString(1276417748))
                If doc.Entries(i).Tax.IbsValue > 0 Then
                    sb.Append(StringResources.GetCachedString(1276417574) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.IbsValue, 2, False) & StringResources.GetCachedString(1276417591))
                End If
                If doc.Entries(i).Tax.CbsBase > 0 Then
                    sb.Append(StringResources.GetCachedString(1276408202) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.CbsBase, 2, False) & StringResources.GetCachedString(1276408212))
                End If
                If doc.Entries(i).Tax.CbsRate > 0 Then
                    sb.Append(StringResources.GetCachedString(1276417541) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.CbsRate, 2, False) & StringResources.GetCachedString(1276417556))
                End If
                ' CbsValue is always written last in the group.
                sb.Append(StringResources.GetCachedString(1276417636) & NfceUtilities.FormatDecimalString(doc.Entries(i).Tax.CbsValue, 2, False) & StringResources.GetCachedString(1276417655))
                sb.Append(StringResources.GetCachedString(1276417607))
            End If
            ' The item closes with the same string as in the full builder.
            sb.Append(StringResources.GetCachedString(1276413083))
        Next
        ' Opens the totals with the same string as the full builder.
        sb.Append(StringResources.GetCachedString(1276413156))
        ' IssBase is written in the tag pair the item Discount uses.
        sb.Append(StringResources.GetCachedString(1276414787) & NfceUtilities.FormatDecimalString(doc.Totals.Services.IssBase, 2, False) & StringResources.GetCachedString(1276414797))
        sb.Append(StringResources.GetCachedString(1276409063) & NfceUtilities.FormatDecimalString(doc.Totals.InsuranceTotal, 2, False) & StringResources.GetCachedString(1276409073))
        ' Adds PaidTotal, Amounts.GetSubtotal() and Services.RetainedTotal. Example: PaidTotal
        ' 100, Gross 100, Surcharge 5, Freight 10 and Retained 2, with the rest zero, give 217.00.
        sb.Append(StringResources.GetCachedString(1276417622) & NfceUtilities.FormatDecimalString(doc.Totals.PaidTotal + doc.Totals.Amounts.GetSubtotal() + doc.Totals.Services.RetainedTotal, 2, False) & StringResources.GetCachedString(1276417955))
        ' PaidTotal is also written on its own, after the sum.
        sb.Append(StringResources.GetCachedString(1276417965) & NfceUtilities.FormatDecimalString(doc.Totals.PaidTotal, 2, False) & StringResources.GetCachedString(1276417983))
        sb.Append(StringResources.GetCachedString(1276417934))
        ' Each Amounts field is written with 2 decimals, zero included. Amounts.Insurance is not
        ' written, and the insurance element above reads Totals.InsuranceTotal instead.
        sb.Append(StringResources.GetCachedString(1276414389) & NfceUtilities.FormatDecimalString(doc.Totals.Amounts.Surcharge, 2, False) & StringResources.GetCachedString(1276414340))
        sb.Append(StringResources.GetCachedString(1276417695) & NfceUtilities.FormatDecimalString(doc.Totals.Amounts.Gross, 2, False) & StringResources.GetCachedString(1276417776))
        sb.Append(StringResources.GetCachedString(1276413367) & NfceUtilities.FormatDecimalString(doc.Totals.Amounts.Discount, 2, False) & StringResources.GetCachedString(1276413322))
        sb.Append(StringResources.GetCachedString(1276414308) & NfceUtilities.FormatDecimalString(doc.Totals.Amounts.Freight, 2, False) & StringResources.GetCachedString(1276414325))
        sb.Append(StringResources.GetCachedString(1276414005) & NfceUtilities.FormatDecimalString(doc.Totals.Amounts.Other, 2, False) & StringResources.GetCachedString(1276413962))
        sb.Append(StringResources.GetCachedString(1276417946))
        ' Written when either part is positive, as the sum of PaidAmount and Change.Value.
        If doc.PaymentSummary.Change.Value > 0 OrElse doc.PaymentSummary.PaidAmount > 0 Then
            ' Example: a PaidAmount of 50.00 and a Change.Value of 5.00 give 55.00.
            sb.Append(StringResources.GetCachedString(1276418023) & NfceUtilities.FormatDecimalString(doc.PaymentSummary.PaidAmount + doc.PaymentSummary.Change.Value, 2, False) & StringResources.GetCachedString(1276418040))
        End If
        sb.Append(StringResources.GetCachedString(1276418002))
        ' Services.PisTotal and IssValue are always written.
        sb.Append(StringResources.GetCachedString(1276414812) & NfceUtilities.FormatDecimalString(doc.Totals.Services.PisTotal, 2, False) & StringResources.GetCachedString(1276414127))
        sb.Append(StringResources.GetCachedString(1276414106) & NfceUtilities.FormatDecimalString(doc.Totals.Services.IssValue, 2, False) & StringResources.GetCachedString(1276414183))
        ' CofinsRetained is written only when RetainedTotal is positive.
        If doc.Totals.Services.RetainedTotal > 0 Then
            sb.Append(StringResources.GetCachedString(1276418014) & NfceUtilities.FormatDecimalString(doc.Totals.Services.CofinsRetained, 2, False) & StringResources.GetCachedString(1276417839))
            sb.Append(StringResources.GetCachedString(1276417853) & NfceUtilities.FormatDecimalString(doc.Totals.Services.RetainedTotal, 2, False) & StringResources.GetCachedString(1276417804))
        End If
        ' Two fixed strings end the totals.
        sb.Append(StringResources.GetCachedString(1276417820))
        sb.Append(StringResources.GetCachedString(1276413423))
        ' Without installments no billing block is written, even when PaidAmount is positive.
        If doc.PaymentSummary.InstallmentCount > 0 Then
            ' Opens the billing block.
            sb.Append(StringResources.GetCachedString(1276417897))
            ' installmentNumber counts the installments written so far, so it runs one ahead of i
            ' once the paid entry has been written.
            Dim installmentNumber As Integer = 1
            ' A positive PaidAmount becomes an extra first installment, dated on IssueDate and
            ' numbered 1. Example: PaidAmount 50.00 with 3 installments yields numbers 1 to 4, and
            ' the real installments start at 2.
            If doc.PaymentSummary.PaidAmount > 0 Then
                sb.Append(StringResources.GetCachedString(1276412502))
                sb.Append(StringResources.GetCachedString(1276414892) & CStr(installmentNumber) & StringResources.GetCachedString(1276414910))
                ' A fixed string takes the place of an installment Number for the paid entry.
                sb.Append(StringResources.GetCachedString(1276417913))
                sb.Append(StringResources.GetCachedString(1276412709) & NORRARA.Formatacao.Formata_Data(doc.Header.IssueDate, NORRARA.Formatacao.FormatoDatas.AAAA_MM_DD).Replace("/"c, "-"c) & StringResources.GetCachedString(1276412727))
                sb.Append(StringResources.GetCachedString(1276417872) & NfceUtilities.FormatDecimalString(doc.PaymentSummary.PaidAmount, 2, False) & StringResources.GetCachedString(1276417885))
                sb.Append(StringResources.GetCachedString(1276412913))
                installmentNumber += 1
            End If
            For i = 0 To doc.PaymentSummary.InstallmentCount - 1
                sb.Append(StringResources.GetCachedString(1276412502))
                sb.Append(StringResources.GetCachedString(1276414892) & CStr(installmentNumber) & StringResources.GetCachedString(1276414910))
                ' Each installment Number has the constant replaced by the fallback before it is
                ' written.
                sb.Append(StringResources.GetCachedString(1276412834) & Replace(doc.PaymentSummary.Installments(i).Number, StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641373)) & StringResources.GetCachedString(1276412847))
                ' DueDate is formatted like the issue date.
                sb.Append(StringResources.GetCachedString(1276412709) & NORRARA.Formatacao.Formata_Data(doc.PaymentSummary.Installments(i).DueDate, NORRARA.Formatacao.FormatoDatas.AAAA_MM_DD).Replace("/"c, "-"c) & StringResources.GetCachedString(1276412727))
                ' Installment amounts use 2 decimals.
                sb.Append(StringResources.GetCachedString(1276417872) & NfceUtilities.FormatDecimalString(doc.PaymentSummary.Installments(i).Amount, 2, False) & StringResources.GetCachedString(1276417885))
                sb.Append(StringResources.GetCachedString(1276412913))
                installmentNumber += 1
            Next
            ' Closes the billing block.
            sb.Append(StringResources.GetCachedString(1276417199))
        End If
        ' Revision is written once more, after the billing block.
        sb.Append(StringResources.GetCachedString(1276417212) & CStr(doc.Header.Revision) & StringResources.GetCachedString(1276417170))
        ' Contact and Operator are cleaned and trimmed separately, then joined with the internal
        ' separator, so a blank Contact or Operator leaves a separator at the start or end.
        text = Trim(NfceUtilities.CleanText(doc.Header.Identity.Contact, False, False, False, False)) & StringResources.GetCachedString(1276644135) & Trim(NfceUtilities.CleanText(doc.Header.Identity.Operator, False, False, False, False))
        If doc.Totals.Discount.Amount > 0 Then
            ' The discount tag from BuildValueTag follows another separator. It is added only for
            ' a positive discount amount.
            text = text & StringResources.GetCachedString(1276644135) & NfceUtilities.BuildValueTag(doc.Totals.Discount.Description, doc.Totals.Discount.Amount, doc.Totals.Discount.Reason, False)
        End If
        ' Repeated until no double separator is left, because one Replace pass can leave a new
        ' pair where three or more were adjacent.
        Do While text.Contains(StringResources.GetCachedString(1276644990))
            text = Replace(text, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
        Loop
        ' Each pass drops the first two characters. The loop ends only when the text no longer
        ' starts with the separator.
        Do While text.StartsWith(StringResources.GetCachedString(1276644135))
            ' Right keeps Len - 2 characters. Example: a 10-character text becomes 8 characters
            ' after one pass.
            text = Right(text, Len(text) - 2)
        Loop
        ' Contact and Operator both blank with no discount would otherwise leave a lone separator.
        If text = StringResources.GetCachedString(1276644135) Then
            text = String.Empty
        End If
        ' The separator is turned into its output form only after all collapsing and stripping,
        ' which work on the internal form.
        text = Replace(text, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276417249))
        ' Blank text falls back to a fixed constant. The text is cut to 256 characters, so a long
        ' discount tag can lose its end.
        sb.Append(StringResources.GetCachedString(1276412390) & Left(If(text = String.Empty, StringResources.GetCachedString(1276641373), text), 256) & StringResources.GetCachedString(1276415499))
        ' Two fixed strings close the document.
        sb.Append(StringResources.GetCachedString(1276417260))
        sb.Append(StringResources.GetCachedString(1276417277))
        Dim result As String = sb.ToString()
        sb = Nothing
        ' The same two checks and the same empty-on-failure rule as in the full builder.
        If Not XmlValidator.IsValidXml(result, errorMessage, False) Then
            result = String.Empty
        ElseIf Not XmlValidator.ValidateXmlSchema(result, errorMessage, False, XmlValidator.ValidationMode.Padrao) Then
            result = String.Empty
        End If
        Return result
    End Function

    ''' <summary>
    ''' Header data for both builders. CancelDate at or before the minimum sentinel counts as no
    ''' cancellation.
    ''' </summary>
    Public Structure InvoiceHeader
        ''' <summary>
        ''' The full builder writes Series with CStr and also passes it to FormatUfSigla to choose
        ''' the change layout.
        ''' </summary>
        Public Series As Short
        ''' <summary>
        ''' Both builders write Number through ImpZeros, and neither checks its sign.
        ''' </summary>
        Public Number As Integer
        Public AccessKey As String
        ''' <summary>
        ''' CFOP may be Nothing. The full builder guards it before its prefix test.
        ''' </summary>
        Public CFOP As String
        Public Flag As FlagKind
        ''' <summary>
        ''' Header payments drive the Consumidor payment entries, GetChangeAmount and the method of
        ''' the non-Consumidor change entry.
        ''' </summary>
        Public Payments() As PaymentEntry
        ''' <summary>
        ''' IsContingency switches on the per-item contingency blocks, the contingency Reference
        ''' branch and the AdditionalTotal element.
        ''' </summary>
        Public IsContingency As Boolean
        Public StateCode As String
        Public Environment As Integer
        Public IssueDate As Date
        ''' <summary>
        ''' IssueTime is a string, and only the full builder combines it with IssueDate.
        ''' </summary>
        Public IssueTime As String
        Public CancelDate As Date
        ''' <summary>
        ''' CancelTime decides the cancellation element in the compact builder.
        ''' </summary>
        Public CancelTime As String
        ''' <summary>
        ''' IsOnline is written inverted by both builders and also feeds the offline city tests in
        ''' the full builder.
        ''' </summary>
        Public IsOnline As Boolean
        Public Sequence As Short
        Public Revision As Integer
        ''' <summary>
        ''' The full builder accepts 1 to 4 and the compact one 1 to 2. Other values are written as
        ''' Normal.
        ''' </summary>
        Public ProcessingMode As ProcessingKind
        Public Situation As Situation
        Public Purpose As Short
        Public Model As Short
        ''' <summary>
        ''' Homologacao affects the summary default rule and, together with Model 65, the first
        ''' item's Ncm.
        ''' </summary>
        Public DocumentModel As DocumentModelKind
        Public OperationType As OperationKind
        Public IssuanceKind As IssuanceMode
        Public TaxRegime As RegimeKind
        ''' <summary>
        ''' UseDefault lets the full builder decide the summary element from TaxRegime and the date.
        ''' True also enables the additional-info block.
        ''' </summary>
        Public ShowSummary As TriState
        Public AdditionalInfo1 As String
        Public AdditionalInfo2 As String
        ''' <summary>
        ''' Both builders reset StatusFlag to Nenhum through the ByRef document.
        ''' </summary>
        Public StatusFlag As StatusKind
        Public Identity As Identity
        Public Receipt As ProcessingStamp
        ''' <summary>
        ''' Items holds the reference documents the full builder lists after the header.
        ''' </summary>
        Public Items() As Product
        ''' <summary>
        ''' Consumidor emission changes the receiver, billing and payment parts of the full builder.
        ''' </summary>
        Public EmissionKind As OutputKind

        ''' <summary>
        ''' False for a null or empty Items array. The VB string comparison makes a Nothing code
        ''' match an empty item Code.
        ''' </summary>
        Public Function ContainsItem(ByVal code As String) As Boolean
            ' Nothing and an empty array both give False before the loop starts.
            If Items Is Nothing OrElse Items.Length <= 0 Then
                Return False
            End If
            For Each item As Product In Items
                ' Example: with item codes "A" and "B", code "B" returns True at the second item.
                ' A Nothing code returns True only if some item Code is Nothing or empty.
                If code = item.Code Then
                    Return True
                End If
            Next
            Return False
        End Function
    End Structure

    Public Structure TaxAmounts
        Public Gross As Double
        Public Discount As Double
        Public Surcharge As Double
        Public Freight As Double
        Public Insurance As Double
        Public Other As Double

        ''' <summary>
        ''' Sums Gross, Discount, Surcharge, Freight and Other, and leaves Insurance out. Example:
        ''' 100 + 0 + 5 + 10 + 0 = 115.
        ''' </summary>
        Public Function GetSubtotal() As Double
            Return Gross + Discount + Surcharge + Freight + Other
        End Function
    End Structure

    ''' <summary>
    ''' Neither builder reads CompanyInfo.
    ''' </summary>
    Public Structure CompanyInfo
        Public Name As String
        Public Code As Integer
        Public Address As String
        Public Serial As String
        Public Document As String
        Public Phone As String
        Public Email As String
        Public Website As String
        Public Complement As String
        Public City As String
        Public IsActive As Boolean
        Public IsTest As Boolean

        ''' <summary>
        ''' Creates a new BoletoBarcode on each call and returns the BarcodeKind that its
        ''' GetBarcodeType gives for Serial.
        ''' </summary>
        Public Function LoadCertificate() As BarcodeKind
            Return New BoletoBarcode().GetBarcodeType(Serial)
        End Function

        ''' <summary>
        ''' Returns every field to empty, zero or False.
        ''' </summary>
        Public Sub Reset()
            Name = String.Empty
            Code = 0
            Address = String.Empty
            Serial = String.Empty
            Document = String.Empty
            Phone = String.Empty
            Email = String.Empty
            Website = String.Empty
            Complement = String.Empty
            City = String.Empty
            IsActive = False
            IsTest = False
        End Sub
    End Structure

    ''' <summary>
    ''' ReferenceDocument is held in Shipment.References, which neither builder reads.
    ''' </summary>
    Public Structure ReferenceDocument
        Public Kind As DocumentType
        Public AccessKey As String
        Public Protocol As String
        Public Sequence As Integer
        Public Model As String
        Public State As String
        Public IssueDate As Date
        Public Gross As Double
        Public Discount As Double
        Public IcmsValue As Double
        Public IpiValue As Double
        Public PisValue As Double
        Public CofinsValue As Double
        Public CFOP As String
        Public Total As Double

        ''' <summary>
        ''' With fillEmpty, only Nothing strings become empty and an IssueDate before the sentinel
        ''' is raised to it, while numbers and Kind are kept. Without fillEmpty, every field is
        ''' reset and Kind becomes TipoNF.
        ''' </summary>
        Public Sub Normalize(ByVal fillEmpty As Boolean)
            If fillEmpty Then
                If AccessKey Is Nothing Then
                    AccessKey = String.Empty
                End If
                If Protocol Is Nothing Then
                    Protocol = String.Empty
                End If
                If Model Is Nothing Then
                    Model = String.Empty
                End If
                If State Is Nothing Then
                    State = String.Empty
                End If
                ' A default Date, in year 1, is also raised to the sentinel.
                If IssueDate < #1/1/1753# Then
                    IssueDate = #1/1/1753#
                End If
                If CFOP Is Nothing Then
                    CFOP = String.Empty
                End If
            Else
                ' Kind falls back to TipoNF, value 1, not to the enum's 0 member.
                Kind = DocumentType.TipoNF
                AccessKey = String.Empty
                Protocol = String.Empty
                Sequence = 0
                Model = String.Empty
                State = String.Empty
                IssueDate = #1/1/1753#
                Gross = 0
                Discount = 0
                IcmsValue = 0
                IpiValue = 0
                PisValue = 0
                CofinsValue = 0
                CFOP = String.Empty
                Total = 0
            End If
        End Sub
    End Structure

    ''' <summary>
    ''' Product describes a referenced document in Header.Items, not a sold item. Sold items use
    ''' ProductInfo.
    ''' </summary>
    Public Structure Product
        Public Code As String
        Public Unit As String
        ''' <summary>
        ''' Quantity must be positive for the NFP or generic reference block to be written.
        ''' </summary>
        Public Quantity As Integer
        Public [Date] As Date
        Public Lot As String
        Public Manufacturer As String
        Public Ordinal As String
        Public Description As String
        Public Kind As DocumentType

        ''' <summary>
        ''' An empty array becomes a one-element array. Otherwise one slot is added, and Preserve
        ''' keeps the existing elements.
        ''' </summary>
        Public Shared Sub Grow(ByRef items As Product())
            ' Example: an array of length 3 has UBound 2, so ReDim Preserve gives length 4, with
            ' the new slot at index 3 holding default values.
            If items.Count() <= 0 Then
                ReDim items(0)
            Else
                ReDim Preserve items(UBound(items) + 1)
            End If
        End Sub
    End Structure

    ''' <summary>
    ''' ItemCount tells the builders how many Entries to read, and must not exceed Entries.Length.
    ''' </summary>
    Public Structure Document
        ''' <summary>
        ''' Document is a Structure, which is why the builders take it ByRef. Their StatusFlag reset
        ''' reaches the caller's copy.
        ''' </summary>
        Public ReportKind As ReportKind
        Public Header As InvoiceHeader
        Public Sender As Party
        Public Receiver As Party
        Public Totals As Totals
        Public TransportInfo As TransportInfo
        Public PaymentSummary As PaymentSummary
        Public Entries() As ItemEntry
        Public Notes() As String
        ''' <summary>
        ''' ItemCount is separate from Entries.Length. HasPostponedTax and HasItemDescriptions read
        ''' the whole Entries array, not just the first ItemCount entries.
        ''' </summary>
        Public ItemCount As Integer
        Public LastEvent As EventRecord
        Public Extras As Shipment
        Public Cancellation As Cancellation

        ''' <summary>
        ''' True only for a Normal report on a Devolucao operation where some entry has FuelTax and
        ''' ExemptReliefRate both positive after rounding to 3 decimals.
        ''' </summary>
        Public Function HasPostponedTax() As Boolean
            If Entries Is Nothing OrElse Entries.Length <= 0 Then
                Return False
            End If
            ' isReturn is computed once, before the loop. Any other report or operation returns
            ' False without scanning the entries.
            Dim isReturn As Boolean = ReportKind = ReportKind.Normal AndAlso Header.OperationType = OperationKind.Devolucao
            If Not isReturn Then
                Return False
            End If
            For Each entry As ItemEntry In Entries
                ' Values that round to zero at 3 decimals do not count. Example: a FuelTax of
                ' 0.0004 becomes 0.000.
                If isReturn AndAlso Math.Round(entry.Values.FuelTax, 3) > 0 AndAlso Math.Round(entry.Values.ExemptReliefRate, 3) > 0 Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Looks at Product.Code, not at any description field, and is True as soon as one entry
        ''' has a non-blank code.
        ''' </summary>
        Public Function HasItemDescriptions() As Boolean
            If Entries Is Nothing OrElse Entries.Length <= 0 Then
                Return False
            End If
            For Each entry As ItemEntry In Entries
                ' Codes that are only whitespace do not count.
                If Not String.IsNullOrWhiteSpace(entry.Product.Code) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Zero for no payments or when they do not exceed PaidTotal. Example: 50 + 60 paid against
        ''' 100.00 gives 10.00.
        ''' </summary>
        Public Function GetChangeAmount() As Double
            If Header.Payments Is Nothing OrElse Header.Payments.Length <= 0 Then
                Return 0
            End If
            ' Sum runs over every header payment, Padrao entries included.
            Dim paid As Double = Header.Payments.Select(Function(p) p.Amount).Sum()
            If paid > Totals.PaidTotal Then
                ' Example: payments of 50 and 60.004 against 100.00 give 10.004, rounded to 10.00.
                Return Math.Round(paid - Totals.PaidTotal, 2)
            End If
            Return 0
        End Function

        Public Function IsModel57() As Boolean
            ' True only for Model 57.
            Return GetModelKind() = DocumentKind2.CTe
        End Function

        ''' <summary>
        ''' Models 57, 65 and 98 map to their own kinds, and every other model counts as NFe.
        ''' </summary>
        Public Function GetModelKind() As DocumentKind2
            ' Example: Model 55 maps to NFe, as does every value other than 57, 65 and 98.
            Select Case Header.Model
                Case 57
                    Return DocumentKind2.CTe
                Case 65
                    Return DocumentKind2.NFCe
                Case 98
                    Return DocumentKind2.Outros
                Case Else
                    Return DocumentKind2.NFe
            End Select
        End Function

        ''' <summary>
        ''' Uses the same model mapping as GetModelKind.
        ''' </summary>
        Public Function GetModelName() As String
            ' The model names must follow the same mapping as GetModelKind, so changing one Select
            ' without the other would let the two disagree.
            Select Case Header.Model
                Case 57
                    Return StringResources.GetCachedString(1277153614)
                Case 65
                    Return StringResources.GetCachedString(1276985379)
                Case 98
                    Return StringResources.GetCachedString(1277135313)
                Case Else
                    Return StringResources.GetCachedString(1277135306)
            End Select
        End Function
    End Structure

    ''' <summary>
    ''' The full builder's contingency block writes this as its integer through CInt.
    ''' </summary>
    Public Enum ImportType
        ''importação por conta própria
        ImportacaoContaPropria = 1
        ''importação por conta e ordem
        ImportacaoContaEOrdem = 2
        ''importação por encomenda
        ImportacaoPorEncomenda = 3
    End Enum
    ''' <summary>
    ''' The full builder's contingency block writes this as its integer.
    ''' </summary>
    Public Enum TransportMode
        ''01 – Marítima
        Maritima = 1
        ''02 – Fluvial
        Fluvial = 2
        ''03 – Lacustre
        Lacustre = 3
        ''04 – Aérea
        Aerea = 4
        ''05 – Postal
        Postal = 5
        ''06 – Ferroviária
        Ferroviaria = 6
        ''07 – Rodoviária
        Rodoviaria = 7
        ''08 – Conduto / Rede Transmissão
        Conduto_Rede_Transmissao = 8
        ''09 – Meios Próprios
        MeiosProprios = 9
        ''10 – Entrada / Saída ficta (zona franca Manaus)
        Entrada_Saida_ficta = 10
        ''11 – Courier
        Courier = 11
        ''12 – Handcarry
        Handcarry = 12
    End Enum
    ''' <summary>
    ''' Method picks the code and any extra elements of a payment entry. Amount is written with 2
    ''' decimals.
    ''' </summary>
    Public Structure PaymentEntry
        Public Method As PaymentMethod
        Public Amount As Double
    End Structure
    ''' <summary>
    ''' Neither builder reads LastEvent.
    ''' </summary>
    Public Structure EventRecord
        Public Sequencial As Byte
        Public Data As Date
        Public Hora As String
        Public DescricaoEvento As String
        Public Correcao As String
        Public Protocolo As String
    End Structure
    ''' <summary>
    ''' Neither builder reads Extras.
    ''' </summary>
    Public Structure Shipment
        Public Issuer As Party
        Public Recipient As Party
        Public Transporter As Party
        Public Dispatcher As Party
        Public References() As ReferenceDocument
        Public PackageCount As Short
        Public PackageKind As Short
        Public Extension As Descriptor
    End Structure
    ''' <summary>
    ''' Read only for a non-Normal Situation.
    ''' </summary>
    Public Structure ProcessingStamp
        Public Data As Date
        Public Hora As String
        Public Status As String
    End Structure
    ''' <summary>
    ''' InstallmentCount, not the array length, drives both builders, so it must not exceed the
    ''' length of Installments.
    ''' </summary>
    Public Structure PaymentSummary
        ''' <summary>
        ''' Change is read in the billing block and in the non-Consumidor payment entries.
        ''' </summary>
        Public Change As ChangeInfo
        Public Installments() As Installment
        Public InstallmentCount As Short
        ''' <summary>
        ''' PaidAmount decides the summary payment entry and the balancing sum. In the compact
        ''' builder it also decides the extra first installment.
        ''' </summary>
        Public PaidAmount As Double
        ''' <summary>
        ''' Method is the code of the summary payment entry, and Padrao suppresses that entry.
        ''' </summary>
        Public Method As PaymentMethod
    End Structure
    ''' <summary>
    ''' Neither builder reads Cancellation.
    ''' </summary>
    Public Structure Cancellation
        Public Justification As String
        Public Data As Date
        Public Hora As String
    End Structure
    ''' <summary>
    ''' When several installments are IsPrimary, the full builder keeps the last one's index.
    ''' </summary>
    Public Structure Installment
        ''' <summary>
        ''' Number is a string. The compact builder replaces a constant inside it before writing it.
        ''' </summary>
        Public Number As String
        Public Amount As Double
        Public DueDate As Date
        Public IsPrimary As Boolean
        ''' <summary>
        ''' Neither builder reads IsPaid.
        ''' </summary>
        Public IsPaid As Boolean
    End Structure
    Public Structure ChangeInfo
        Public Description As String
        Public Value As Double
    End Structure
    ''' <summary>
    ''' Read only when IsContingency is set, in two places per item.
    ''' </summary>
    Public Structure ExtraData
        Public Code As String
        Public DocumentDate As Date
        Public Reference As String
        Public Unit As String
        Public ExpiryDate As Date
        Public Count As Integer
        Public Index As Integer
        Public Kind As Short
        Public Number As Integer
        Public Weight As Double
        Public Volume As Double
        Public Length As Double
        Public Width As Double
        Public Transport As TransportMode
        Public Freight As Double
        Public Import As ImportType
    End Structure
    ''' <summary>
    ''' Values carries everything the full builder writes for an item's taxes.
    ''' </summary>
    Public Structure ItemValues
        ''' <summary>
        ''' Code selects the per-code tax group and is also passed to NeedsContingencyCheck.
        ''' </summary>
        Public Code As String
        Public Ncm As String
        Public Gtin As String
        Public CstOrigin As Short
        Public UnitValue As Double
        Public IcmsRate As Double
        Public IcmsBase As Double
        Public IcmsAmount As Double
        Public IpiRate As Double
        Public IcmsStRate As Double
        Public IcmsStBase As Double
        Public PisRate As Double
        Public PisBase As Double
        Public PisAmount As Double
        Public CofinsBase As Double
        Public CofinsAmount As Double
        Public CofinsRate As Double
        Public IpiBase As Double
        ''' <summary>
        ''' CstCode selects the shape of the benefit group and is separate from Code.
        ''' </summary>
        Public CstCode As String
        Public IcmsDeferred As Double
        Public UsesUnitQuantity As Boolean
        Public FuelTax As Double
        Public ExemptRate As Double
        Public BenefitCode As Integer
        ''' <summary>
        ''' SimpleNationalCode and IpiCode are strings read through Numeros.Val to pick their
        ''' groups.
        ''' </summary>
        Public SimpleNationalCode As String
        Public StBase As Double
        Public StValue As Double
        Public StRate As Double
        Public IpiCode As String
        Public IpiUnitRate As Double
        Public IpiValue As Double
        Public IpiDeductible As Double
        Public Classification As String
        Public ImportBase As Double
        Public ImportTax As Double
        Public ImportRate As Double
        Public ItemOrder As Integer
        Public ConvertedQuantity As Double
        Public ConvertedAmount As Double
        Public Discount As DiscountInfo
        Public Breakdown As TaxBreakdown
        Public FcpBase As Double
        Public FcpValue As Double
        Public FcpRate As Double
        Public FcpStBase As Double
        Public FcpStValue As Double
        Public FcpStRate As Double
        Public DeferralBase As Double
        Public DeferralValue As Double
        Public DeferralRate As Double
        Public InssBase As Double
        Public InssValue As Double
        Public InssRate As Double
        ''' <summary>
        ''' ExemptReliefRate and FuelTax together decide HasPostponedTax, after rounding to 3
        ''' decimals.
        ''' </summary>
        Public ExemptReliefRate As Double
        Public ReductionRate As Double
        Public ReductionBase As Double
        ''' <summary>
        ''' ReductionFlag gates the reduction block and is also written inside it as a value.
        ''' </summary>
        Public ReductionFlag As Double
        Public ReductionValue As Double
    End Structure
    ''' <summary>
    ''' ProductInfo holds what both builders write for the product part of an item.
    ''' </summary>
    Public Structure ProductInfo
        Public Number As String
        Public Code As String
        Public Ncm As String
        Public CFOP As String
        Public Name As String
        Public Quantity As Double
        Public UnitValue As Double
        ''' <summary>
        ''' A blank Barcode makes the full builder repeat Name, Quantity and UnitValue.
        ''' </summary>
        Public Barcode As String
        Public Weight As Double
        Public Volume As Double
        Public Unit As String
        Public Brand As String
        Public Category As String
        Public Supplier As String
        Public Discount As Double
        Public Surcharge As Double
        ''' <summary>
        ''' The full builder writes FullDescription after cleaning it, and the compact one appends
        ''' it to Ncm.
        ''' </summary>
        Public FullDescription As String
        Public Source As String
        Public IsService As Boolean
        Public IcmsRate As Double
        Public IpiRate As Double
        Public PisRate As Double
        Public IsFree As Boolean
        Public LotNumber As String
        Public LotQuantity As Integer
        Public Manufacture As String
        Public Order As String
        Public OrderItem As String
    End Structure
    ''' <summary>
    ''' Tax carries the per-item taxes of the compact builder. Most of its amounts are written only
    ''' when positive.
    ''' </summary>
    Public Structure TaxValues
        Public Index As Integer
        Public Sequence As Integer
        Public IcmsBase As Double
        Public IcmsRate As Double
        Public IcmsValue As Double
        Public IpiBase As Double
        Public IpiRate As Double
        Public IpiValue As Double
        Public PisBase As Double
        Public PisRate As Double
        Public PisValue As Double
        Public CofinsBase As Double
        Public CofinsRate As Double
        Public CofinsValue As Double
        Public IiBase As Double
        Public IiValue As Double
        Public IbsBase As Double
        Public IbsRate As Double
        Public IbsValue As Double
        Public CbsBase As Double
        Public CbsRate As Double
        Public CbsValue As Double
    End Structure
    ''' <summary>
    ''' Party serves as both sender and receiver. Some fields, such as Reference and Cnae, are read
    ''' only for the receiver, and Document only for the sender.
    ''' </summary>
    Public Structure Party
        Public Name As String
        Public IsCompany As Boolean
        Public Email As String
        Public Address As Address
        Public Complement As String
        Public Phone As String
        Public Fax As String
        ''' <summary>
        ''' AddressNumber is written only for the receiver, and only when positive.
        ''' </summary>
        Public AddressNumber As Integer
        Public Document As String
        Public Reference As String
        Public Cnae As String
        Public IsCanceled As Boolean
        Public IsForeign As Boolean
        Public Country As String
        Public TaxSituation As TaxSituationKind
    End Structure
    ''' <summary>
    ''' Neither builder reads Count or Notes.
    ''' </summary>
    Public Structure TransportInfo
        Public Count As Integer
        Public Plate As String
        Public IsTrailer As Boolean
        Public Document As String
        Public Modality As ModalityKind
        Public Uf As String
        Public PostalCode As String
        Public Rntc As String
        Public Rntrc As String
        Public City As String
        Public Route As String
        Public Volumes As Integer
        Public Brand As String
        Public Species As String
        Public Numbering As String
        Public GrossWeight As Double
        Public NetWeight As Double
        Public Notes As String
    End Structure
    ''' <summary>
    ''' Used for the per-item discount in Values and for the document discount in Totals.
    ''' </summary>
    Public Structure DiscountInfo
        Public Description As String
        Public Amount As Double
        Public Reason As String
    End Structure
    ''' <summary>
    ''' Written only when NeedsContingencyCheck accepts the item's code.
    ''' </summary>
    Public Structure TaxBreakdown
        Public IcmsBase As Double
        Public IcmsRate As Double
        Public IcmsValue As Double
        Public IpiBase As Double
        Public IpiRate As Double
        Public IpiValue As Double
        Public PisBase As Double
        Public PisValue As Double
    End Structure
    ''' <summary>
    ''' In the full builder a blank Contact or Operator falls back to a constant. The compact
    ''' builder joins the two.
    ''' </summary>
    Public Structure Identity
        Public Protocolo As String
        Public Signature As String
        Public Issuer As String
        Public [Operator] As String
        Public Contact As String
        ''' <summary>
        ''' The Contingencia flag adds an element in the compact builder.
        ''' </summary>
        Public Flag As ProtocolFlag
    End Structure
    ''' <summary>
    ''' Values pass through CInt and ImpZeros with width 2 in the payment entries. Padrao entries
    ''' are skipped in the Consumidor list and suppress the summary entry, and Outros adds the note
    ''' element.
    ''' </summary>
    Public Enum PaymentMethod
        ''00 – Tipo básico
        Padrao = 0
        ''01 – Dinheiro
        Dinheiro = 1
        ''02 – Cheque
        Cheque = 2
        ''03 – Cartão de Crédito
        Cartao_Credito = 3
        ''04 – Cartão de Débito
        Cartao_Debito = 4
        ''05 – Credito Loja
        CreditoLoja = 5
        ''10 – Vale Alimentação
        ValeAlimentacao = 10
        ''11 – Vale Refeição
        ValeRefeicao = 11
        ''12 – Vale Presente
        ValePresente = 12
        ''13 – Vale Combustível
        ValeCombustivel = 13
        ''15 – Boleto Bancário
        BoletoBancario = 15
        ''16 – Depósito Bancário
        DepositoBancario = 16
        ''17 – Pagamento Instantâneo (PIX)
        Pix = 17
        ''18 – Transferência bancária, Carteira Digital
        Transferencia = 18
        ''19 – Programa de fidelidade, Cashback, Crédito Virtual
        Fidelidade = 19
        ''90 – Sem pagamento
        SemPagamento = 90
        ''99 – Outros
        Outros = 99
    End Enum
    ''' <summary>
    ''' The full builder reads Values and Additional, while the compact builder reads Tax for its
    ''' per-item taxes.
    ''' </summary>
    Public Structure ItemEntry
        Public Product As ProductInfo
        Public Values As ItemValues
        Public Additional As ExtraData
        Public Tax As TaxValues
    End Structure
    ''' <summary>
    ''' TipoCTe and TipoNFP choose the reference blocks in the full builder, and TipoNF is the value
    ''' Normalize resets to.
    ''' </summary>
    Public Enum DocumentType
        ''Variação dos modelos de Documentos Fiscais Eletrônicos.
        ''Nota fiscal documento eletrônico
        TipoNFe = 0
        ''Nota fiscal Modelo 1/1A
        TipoNF = 1
        ''Nota fiscal de Produtor
        TipoNFP = 2
        ''Nota fiscal de Consumidor eletrônica SAT/ECF
        TipoECF = 3
        ''Conhecimento eletrônico de transporte
        TipoCTe = 4
        ''Veiculo referenciado (nomes de FiscalNoteService.LoadEntryDocument)
        VeiculoATerceiro = 5
        VeiculoDoEmitente = 6
    End Enum
    ''' <summary>
    ''' Neither builder reads FreightTotal or InsuranceTotal here. The full builder uses the plain
    ''' Totals fields instead.
    ''' </summary>
    Public Structure TaxSummary
        Public IcmsBase As Double
        Public IcmsValue As Double
        Public IcmsStBase As Double
        Public IcmsStValue As Double
        Public ProductsTotal As Double
        Public FreightTotal As Double
        Public InsuranceTotal As Double
        Public DiscountTotal As Double
        Public OtherTotal As Double
        Public IpiTotal As Double
        Public PisTotal As Double
        Public CofinsTotal As Double
    End Structure
    ''' <summary>
    ''' Only IbsTotal is read, and postponed tax decides which element carries it.
    ''' </summary>
    Public Structure ReformTotals
        Public CbsTotal As Double
        Public IbsTotal As Double
    End Structure
    ''' <summary>
    ''' The compact builder does not read IssRate.
    ''' </summary>
    Public Structure ServiceTotals
        Public IssBase As Double
        Public IssRate As Double
        Public IssValue As Double
        Public PisTotal As Double
        Public CofinsRetained As Double
        Public RetainedTotal As Double
    End Structure
    ''' <summary>
    ''' Amounts and Services feed the compact builder. Summary, Reform and the plain totals feed the
    ''' full builder.
    ''' </summary>
    Public Structure Totals
        Public Reform As ReformTotals
        Public Summary As TaxSummary
        Public Services As ServiceTotals
        Public ProductTotal As Double
        Public ServiceTotal As Double
        Public DiscountTotal As Double
        Public FreightTotal As Double
        Public InsuranceTotal As Double
        Public OtherTotal As Double
        Public PaidTotal As Double
        ''' <summary>
        ''' Neither builder reads ChangeTotal.
        ''' </summary>
        Public ChangeTotal As Double
        Public AdditionalTotal As Double
        Public Amounts As TaxAmounts
        Public Discount As DiscountInfo
    End Structure
End Class
