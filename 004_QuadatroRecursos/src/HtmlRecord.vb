''' <summary>
''' Fills public numeric and flag fields, plus a list of RecordState items, from a text. Each value
''' is pulled out with NORRARA.XHtml.LerTag, using a key from StringResources.GetCachedString, and
''' converted by NORRARA.Numeros. Load is the only place Items is created, so it must run before
''' SetItemText, which edits or appends list entries by position.
''' </summary>
Public NotInheritable Class HtmlRecord

    Public Height, Width, Left, Top, Bottom, Right, Rows, Depth, Columns, Spacing, Padding As Int32
    Public Visible As Boolean
    Public Items As List(Of RecordState)

    Public Function Load(ByVal text As String) As Boolean

        Left = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276155677), text, False, "", False))
        Top = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276155664), text, False, "", False))

        Width = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276486035), text, False, "", False))
        Height = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276486045), text, False, "", False))


        Right = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276486127), text, False, "", False))
        Bottom = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276486137), text, False, "", False))
        Depth = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276486091), text, False, "", False))
        Rows = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276486104), text, False, "", False))
        Columns = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276485929), text, False, "", False))
        Spacing = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276485949), text, False, "", False))
        Padding = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276485904), text, False, "", False))
        ' The flag is True only when the value parses to exactly 1; for example, 2 or an empty
        ' value gives False.
        Visible = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276485990), text, False, "", False)) = 1

        ' Each Load discards any earlier items and starts a new list, so repeated loads do not
        ' accumulate entries.
        Items = Nothing
        Items = New List(Of RecordState)

        ' The count must be read before text is overwritten on the next line, because all later
        ' lookups search only the extracted section.
        Dim count As Int32 = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276900229), text, False, "", False))
        text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276486006), text, False, "", False)
        Dim itemText As String
        Dim item As RecordState
        ' The loop is inclusive: a count of 3 tries positions 0, 1, 2 and 3. Blank entries are
        ' skipped, so an item's list index can be lower than its position in the text.
        For i As Int32 = 0 To count
            itemText = NORRARA.XHtml.LerTag(i, text, False, "", False)
            If Trim(itemText) <> String.Empty Then
                item = New RecordState
                With item
                    .Title = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276651479), itemText, False, "", False)
                    .Width = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276485955), itemText, False, "", False), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                    .Height = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276485970), itemText, False, "", False), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                    .Label = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276378374), itemText, False, "", False)
                    .Count = NORRARA.Numeros.ValInt(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276485981), itemText, False, "", False))
                    .Visible = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276489392), itemText, False, "", False)) = 1
                    .Enabled = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276489351), itemText, False, "", False)) = 1
                    .Required = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276489370), itemText, False, "", False)) = 1
                    ' CType does not check the number against RecordKind's members, so any parsed
                    ' value is stored as the kind.
                    .Kind = CType(NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276489452), itemText, False, "", False)), RecordState.RecordKind)
                    .Selected = NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276489470), itemText, False, "", False)) = 1
                End With
                Items.Add(item)
            End If
        Next
        ' Every path through Load returns True.
        Return True
    End Function

    Public Sub SetItemText(ByVal index As Int32, ByVal text As String)
        ' An index at or past the end appends one item rather than padding. For example, with 2
        ' items and index 5, the new title lands at index 2. Items is Nothing until Load runs, and
        ' a negative index makes the List indexer throw.
        If Items.Count <= index Then
            Dim newItem As New RecordState
            newItem.Title = text
            Items.Add(newItem)
        Else
            Items(index).Title = text
        End If
    End Sub

End Class
