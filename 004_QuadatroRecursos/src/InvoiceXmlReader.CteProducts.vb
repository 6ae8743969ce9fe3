' Reads one line item out of the XML tree held in _rootNode and returns it as a one-element
' FiscalTextWriter.ItemEntry array. ReadProducts first walks down the caller's path, extended by
' one more tag name, to a target node. It then fills the item's Product part with fixed text from
' StringResources plus the caller's cfopCode, and sums amounts taken from matching children of
' that node. Next it steps up to the target's parent, looks for a tax container in the first
' matching child, and copies fields into the item's Values part from whichever of a fixed series
' of alternative groups are present. The count goes back through the ByRef itemCount, which stays
' 0 whenever Nothing is returned.
Imports System.Xml
Imports NORRARA

Partial Public NotInheritable Class InvoiceXmlReader

    ''' <summary>
    ''' Returns Nothing, with itemCount left at 0, when any path step or the target's child list is
    ''' missing. Otherwise it returns exactly one entry and sets itemCount to 1. Because path is
    ''' ByRef and is resized in place, the caller's array keeps the extra trailing element after the
    ''' call. Calling twice with the same array therefore appends a second copy, and the descent
    ''' then looks for two extra levels.
    ''' </summary>
    Private Function ReadProducts(ByRef path() As String, ByRef itemCount As Integer, ByVal cfopCode As String) As FiscalTextWriter.ItemEntry()
        ' items stays Nothing until it is sized after the guards, so the early exits never
        ' allocate it.
        Dim taxNode As XmlNode, currentNode As XmlNode,
            items() As FiscalTextWriter.ItemEntry = Nothing
        Dim tagName As String
        Dim childNode As XmlNode
        Dim ipiNode As XmlNode
        ' Reset first so that every early exit reports zero items to the caller.
        itemCount = 0
        ' The descent starts from the class-level _rootNode that the other members of this partial
        ' class share, not from a node passed in.
        currentNode = _rootNode
        ' UBound of an empty array is -1, so a zero-length path becomes one element holding only
        ' the appended tag. A path that is Nothing makes UBound raise before any XML is touched.
        ReDim Preserve path(UBound(path) + 1)
        path(UBound(path)) = StringResources.GetCachedString(1276405454)
        ' Each step searches beneath the node found by the previous step, so the order of entries
        ' matters. For a path {a, b}, b is sought under a's result, and the appended tag under
        ' b's.
        For index As Integer = 0 To UBound(path)
            currentNode = NfceUtilities.SelectDescendantNode(currentNode, path(index), String.Empty, False, False)
            ' A single missing level aborts the whole read. No partial result is kept, because
            ' items has not been created yet.
            If currentNode Is Nothing Then
                ReadProducts = Nothing
                Exit Function
            End If
        Next

        ' Second guard. Past this point currentNode is the target whose children are scanned for
        ' amounts.
        If currentNode.ChildNodes Is Nothing Then
            ReadProducts = Nothing
            Exit Function
        End If
        ' Exactly one element is created. However many matching children the XML has, only index 0
        ' is ever filled.
        ReDim items(0)
        ' Every Product field is fixed here except CFOP, which comes from the caller. Only
        ' UnitValue and Discount change afterwards.
        With items(0).Product
            .Number = StringResources.GetCachedString(1276405558)
            .Ncm = StringResources.GetCachedString(1276405506)
            .CFOP = cfopCode
            .Name = StringResources.GetCachedString(1276964323)
            .Quantity = 1
            .IsService = True
            .IsFree = True
            .Source = String.Empty
            .FullDescription = String.Empty
            .Code = String.Empty
            ' UnitValue and Discount start at 0 because the loop below adds to them rather than
            ' assigning.
            .UnitValue = 0
            .Discount = 0
        End With
        ' The same tagName is used both to match the child nodes and, below, to look for a
        ' descendant inside each child. It is then replaced before the tax search.
        tagName = StringResources.GetCachedString(1276405525)
        ' No Exit For here, so every matching child contributes to the totals.
        For Each childNode In currentNode.ChildNodes
            ' Names are compared after Trim and LCase on both sides, so children that differ only
            ' in case or surrounding spaces still match.
            If LCase(Trim(childNode.Name)) = LCase(Trim(tagName)) Then
                With items(0).Product
                    ' Declared inside the branch, so each matching child starts from True rather
                    ' than from the previous child's outcome.
                    Dim includeValues As Boolean = True
                    Try
                        ' Looks under the child for a descendant with the same tag name and takes
                        ' the text of its first child node. The text is upper-cased and checked
                        ' for the cached string that was assigned to Number above. If the
                        ' descendant is absent, SelectDescendantNode returns Nothing and the
                        ' member access raises; that exception, like a missing first child, falls
                        ' to the Catch.
                        includeValues = NfceUtilities.SelectDescendantNode(childNode, tagName, String.Empty, False, False).FirstChild.InnerText.ToUpper.Contains(StringResources.GetCachedString(1276405558))
                    Catch
                        ' Any failure in the lookup counts as a match, so values are skipped only
                        ' when the text exists and lacks that string.
                        includeValues = True
                    End Try
                    If includeValues Then
                        ' This accumulates across children. Two included children whose text gives
                        ' 10 and 5 yield UnitValue 15, and an excluded child adds nothing.
                        .UnitValue += Numeros.ValEx(NfceUtilities.GetNodeTextByPath(childNode, StringResources.GetCachedString(1276405600), Nothing))
                        ' Discount is built from the same path text as UnitValue, so after the
                        ' loop the two hold equal sums.
                        .Discount += Numeros.ValEx(NfceUtilities.GetNodeTextByPath(childNode, StringResources.GetCachedString(1276405600), Nothing))
                    End If
                End With
            End If
        Next
        ' Moving to the parent makes the next scan cover the target node together with its
        ' siblings.
        currentNode = currentNode.ParentNode
        ' tagName now holds a different name, and the loop below compares against it in the same
        ' trimmed, case-insensitive way.
        tagName = StringResources.GetCachedString(1276401995)
        For Each childNode In currentNode.ChildNodes
            If LCase(Trim(childNode.Name)) = LCase(Trim(tagName)) Then
                ' Values belongs to the same single entry whose Product was filled above.
                With items(0).Values
                    ' Without this container under the first matching child, the loop ends at
                    ' once. Later matching children are never examined, and Values keeps what
                    ' ReDim gave it.
                    ipiNode = NfceUtilities.SelectDescendantNode(childNode, StringResources.GetCachedString(1276842649), String.Empty, False, False)
                    If ipiNode Is Nothing Then Exit For
                    ' Each block below follows one pattern. Fields are read from the node found under
                    ' the first tag name or, when it is absent, under the alternate one. The blocks run
                    ' in sequence, so when several groups exist, later ones overwrite CstOrigin and
                    ' Code set by earlier ones.
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276403016))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276405612))
                    End If
                    If Not taxNode Is Nothing Then
                            ' CShort rounds a fractional result to the nearest even whole number
                            ' (2.5 becomes 2). It raises OverflowException when the number falls
                            ' outside -32768 to 32767, which would end the whole method.
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            ' Code is read from one path name in the earlier groups. From the
                            ' group that fills ConvertedQuantity onward, a different cached name
                            ' is used.
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1277130739), Nothing), False)
                            .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399832), Nothing))
                            .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399654), Nothing))
                            .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402336), Nothing))
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402363))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276405624))
                    End If
                    ' This group also reads IpiBase, PisBase, CofinsRate and PisAmount, which the
                    ' first group leaves untouched.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1277130739), Nothing), False)
                            .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399832), Nothing))
                            .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399654), Nothing))
                            .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402336), Nothing))
                            .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402308), Nothing))
                            .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399666), Nothing))
                            .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402321), Nothing))
                            .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402403), Nothing))
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402213))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276405572))
                    End If
                    ' Example: if the second and third groups are both present, CstOrigin, Code,
                    ' IcmsBase, IcmsAmount and IpiRate end up from the third. IpiBase, PisBase,
                    ' CofinsRate and PisAmount keep the second group's values, since this group
                    ' does not read them.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1277130739), Nothing), False)
                            .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399832), Nothing))
                            .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399654), Nothing))
                            .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402336), Nothing))
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402179))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276405584))
                    End If
                    ' This group reads the same nine fields as the second group, so when it is
                    ' present it replaces all of that group's values.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1277130739), Nothing), False)
                            .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399832), Nothing))
                            .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399654), Nothing))
                            .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402336), Nothing))
                            .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402308), Nothing))
                            .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399666), Nothing))
                            .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402321), Nothing))
                            .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402403), Nothing))
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402188))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276405596))
                    End If
                    ' Only CstOrigin and Code are read here. Every amount stays as an earlier
                    ' group set it, or as ReDim left it.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1277130739), Nothing), False)
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402201))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276404904))
                    End If
                    ' This group covers the same five fields as the first and third groups.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1277130739), Nothing), False)
                            .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399832), Nothing))
                            .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399654), Nothing))
                            .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402336), Nothing))
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402282))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276404916))
                    End If
                    ' Besides origin and code, this group touches only PisBase and PisAmount.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1277130739), Nothing), False)
                            .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399666), Nothing))
                            .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402403), Nothing))
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402580))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276404864))
                    End If
                    ' This group reads the full nine-field set, so any earlier group's amounts are
                    ' replaced when it exists.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1277130739), Nothing), False)
                            .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399832), Nothing))
                            .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399654), Nothing))
                            .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402336), Nothing))
                            .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402308), Nothing))
                            .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399666), Nothing))
                            .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402321), Nothing))
                            .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402403), Nothing))
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402657))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276404876))
                    End If
                    ' This group repeats the nine-field read of the group before it, under other
                    ' names.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1277130739), Nothing), False)
                            .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399832), Nothing))
                            .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399654), Nothing))
                            .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402336), Nothing))
                            .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402308), Nothing))
                            .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399666), Nothing))
                            .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402321), Nothing))
                            .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402403), Nothing))
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402001))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276404888))
                    End If
                    ' Here only the presence of the node matters. No field is read, CstOrigin
                    ' becomes the constant 102, and Code keeps the value an earlier group gave it.
                    ' A later group that is present overrides the 102.
                    If Not taxNode Is Nothing Then .CstOrigin = 102
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402674))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276404964))
                    End If
                    ' This is the first group to fill ConvertedQuantity and ConvertedAmount. Its
                    ' Code comes from the alternate path name.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402626), Nothing), False)
                            .ConvertedQuantity = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402638), Nothing))
                            .ConvertedAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402648), Nothing))
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402478))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276404983))
                    End If
                    ' Only origin and code are read, both from the alternate Code path.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402626), Nothing), False)
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402494))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276404934))
                    End If
                    ' This group pairs the PIS and rate fields with the converted quantity and
                    ' amount. IcmsBase, IcmsAmount and IpiRate are left unchanged.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402626), Nothing), False)
                            .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402308), Nothing))
                            .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399666), Nothing))
                            .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402321), Nothing))
                            .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402403), Nothing))
                            .ConvertedQuantity = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402638), Nothing))
                            .ConvertedAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402648), Nothing))
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402446))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276404945))
                    End If
                    ' Same fields as the group above, except that ConvertedQuantity and
                    ' ConvertedAmount are kept from earlier groups.
                    If Not taxNode Is Nothing Then
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402626), Nothing), False)
                            .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402308), Nothing))
                            .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399666), Nothing))
                            .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402321), Nothing))
                            .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402403), Nothing))
                    End If
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402462))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276404768))
                    End If
                    If Not taxNode Is Nothing Then
                            ' This group sets PisBase and PisAmount to 0, discarding values any
                            ' earlier group read. It is also the only place CofinsBase and
                            ' CofinsAmount are filled.
                            .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                            .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402626), Nothing), False)
                            .PisBase = 0
                            .PisAmount = 0
                            .CofinsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402542), Nothing))
                            .CofinsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402553), Nothing))
                    End If
                    ' The last variant ends the search in every case. If both names are absent, it
                    ' stops with the values gathered so far.
                    taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276402510))
                    If taxNode Is Nothing Then
                        taxNode = NfceUtilities.FindChildByName(ipiNode, StringResources.GetCachedString(1276404787))
                    End If
                    ' Leaving here still goes on to set itemCount and return the entry, so a
                    ' missing final group does not lose what was gathered.
                    If taxNode Is Nothing Then Exit For
                    ' The final group reads the widest set of fields, eleven in all, and replaces
                    ' each of them.
                    .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276403029), Nothing)))
                    .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402626), Nothing), False)
                    .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399832), Nothing))
                    .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402336), Nothing))
                    .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399654), Nothing))
                    .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402308), Nothing))
                    .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276399666), Nothing))
                    .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402321), Nothing))
                    .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402403), Nothing))
                    .ConvertedQuantity = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402638), Nothing))
                    .ConvertedAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(taxNode, StringResources.GetCachedString(1276402648), Nothing))
                    ' The loop is left even if more matching children follow, so tax data from at
                    ' most one child ever reaches Values.
                    Exit For
                End With
            End If
        Next
        ' This is reached whether or not any matching child or tax group was found. In that case
        ' Product holds only the fixed fields and cfopCode, and Values keeps what ReDim gave it.
        itemCount = 1
        ' The returned array is the one built here, holding a single entry at index 0, matching
        ' the itemCount of 1.
        ReadProducts = items
    End Function
End Class
