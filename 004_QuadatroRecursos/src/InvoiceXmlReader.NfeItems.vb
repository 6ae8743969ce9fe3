' Builds an array of line-item entries for `FiscalTextWriter` by walking an already loaded XML
' tree. The caller's list of element names leads from the class field `_rootNode` to a parent
' element, and each qualifying child of that parent becomes one entry. For each entry, product
' data and several optional tax groups are copied from its descendants into the entry's `Product`
' and `Values` parts. Every element name comes from `StringResources.GetCachedString` by numeric
' key; text is read through `NfceUtilities` and turned into numbers by `Numeros.Val` or
' `Numeros.ValEx`. `_rootNode` must already hold the tree before the call. The array comes back as
' the result and its length through the ByRef `itemCount`.
Imports System.Xml
Imports NORRARA

Partial Public NotInheritable Class InvoiceXmlReader

    ''' <summary>
    ''' Returns the filled entries and sets `itemCount` to how many there are. It returns Nothing
    ''' with `itemCount` 0 when the path cannot be followed, when the parent has no child list, or
    ''' when no child qualifies. `nodePath` must be an array, since `UBound` is taken on it, and the
    ''' shown code only reads it. Any exception from the helpers or from the `CShort`/`CInt`
    ''' conversions leaves this method with no handler here.
    ''' </summary>
    Private Function ParseItemsFromXml(ByRef nodePath() As String, ByRef itemCount As Integer) As FiscalTextWriter.ItemEntry()

        ' Stays Nothing until the first accepted entry, so a parent with no accepted children
        ' makes the method return Nothing rather than an empty array.
        Dim itens() As FiscalTextWriter.ItemEntry = Nothing
        ' Reset before any early return, so every Nothing result is paired with a count of 0.
        itemCount = 0

        ' The path walk starts at the shared root node and narrows it one name at a time.
        Dim nd As XmlNode = _rootNode
        ' Each step searches below the node found by the previous step, not from the root. With a
        ' two-name path, the second name is looked up only under the first match. An empty array
        ' gives `UBound` -1, so the loop is skipped and the root itself is the parent.
        For i As Integer = 0 To UBound(nodePath)
            nd = NfceUtilities.SelectDescendantNode(nd, nodePath(i), String.Empty, False, False)
            ' A single missing step abandons the whole read; no partial path is used.
            If nd Is Nothing Then Return Nothing
        Next

        ' Guards the child walk below; the count is still 0 from the reset above.
        If nd.ChildNodes Is Nothing Then Return Nothing
        ' Counts accepted entries and is also the next free slot in the array, so slots 0 to
        ' `indice`-1 are always filled.
        Dim indice As Integer = 0
        ' Fetched once outside the loop because every child is compared to the same name.
        Dim det As String = StringResources.GetCachedString(1276402704)
        Dim detnode As XmlNode
        For Each detnode In nd.ChildNodes
            ' The child's name is trimmed and lowercased before the comparison, so only children
            ' whose normalised name equals this cached string exactly are considered. Every other
            ' child is skipped without touching the count.
            If LCase(Trim(detnode.Name)) <> det Then Continue For

            ' A qualifying child without this descendant is dropped entirely: no slot is allocated
            ' and `indice` does not advance.
            Dim prodnode As XmlNode = NfceUtilities.SelectDescendantNode(detnode, StringResources.GetCachedString(1276402718), String.Empty, False, False)
            If prodnode IsNot Nothing Then

                ' Grows the array by exactly one slot per accepted entry, keeping earlier slots,
                ' so after the loop the upper bound is `itemCount`-1.
                ReDim Preserve itens(indice)
                ' All product fields below are read from `prodnode`; each lookup is a separate
                ' path query below it.
                With itens(indice).Product

                    ' Kept as raw text, with no trimming or digit filtering.
                    .Number = NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276402789), Nothing)
                    ' Passed through `Formatacao.So_Numeros` with False as the second argument,
                    ' unlike `Number` above, which is taken as read.
                    .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276402801), Nothing), False)
                    ' A Nothing result, or one whose upper-cased form equals this cached string,
                    ' is stored as an empty string. The cached string is compared as returned, so
                    ' the match depends on its own casing.
                    If .Code Is Nothing OrElse _
                     .Code.ToUpper.Equals(StringResources.GetCachedString(1276402812)) Then
                        .Code = String.Empty
                    End If

                    ' Stored as read, without trimming.
                    .Ncm = NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276402767), Nothing)
                    ' Trimmed and upper-cased here because the import block further down parses
                    ' this stored text back into a number.
                    .CFOP = UCase(Trim(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276712464), Nothing)))
                    ' `NfceUtilities.CleanText` is called with all four options False, the same
                    ' call used for `Barcode` below.
                    .Name = NfceUtilities.CleanText(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276402779), Nothing), False, False, False, False)

                    ' The decimal fields from here on all go through `Numeros.ValEx`. The flag and
                    ' lot fields below use `Numeros.Val` instead.
                    .Quantity = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276403110), Nothing))
                    .UnitValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276403117), Nothing))
                    .Barcode = NfceUtilities.CleanText(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276403134), Nothing), False, False, False, False)
                    .Weight = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276403082), Nothing))
                    .Volume = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276403094), Nothing))
                    .IcmsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276400102), Nothing))
                    .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276400115), Nothing))
                    .Surcharge = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276400126), Nothing))
                    .PisRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276400074), Nothing))
                    ' `Unit`, `Brand`, `Category` and `Supplier` are stored as raw text, not
                    ' trimmed like the lot and order fields further down.
                    .Unit = NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1277124988), Nothing)
                    .Brand = NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276403168), Nothing)
                    .Category = NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1277124955), Nothing)
                    .Supplier = NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1277085990), Nothing)

                    ' This is the product-level discount; the tax block below fills the separate
                    ' `Values.Discount.Amount` from a different element.
                    .Discount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276400038), Nothing))

                    ' Kept as a digits-filtered string through `So_Numeros`, not converted to a
                    ' number.
                    .Source = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276854135), Nothing), False)

                    ' True only when the parsed value equals exactly 1; for example "1" gives
                    ' True, while "2" or "0" give False.
                    .IsService = Numeros.Val(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276403184), Nothing)) = 1
                    .LotNumber = Trim(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276403197), Nothing))
                    ' `CInt` rounds to the nearest integer, with halves going to the even
                    ' neighbour. It raises `OverflowException` outside the `Integer` range.
                    .LotQuantity = CInt(Numeros.Val(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276403144), Nothing)))
                    .Manufacture = Trim(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276403163), Nothing))
                    ' `Order` and `OrderItem` pass a one-element array in the third argument where
                    ' every other lookup passes Nothing.
                    .Order = Trim(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276402982), {StringResources.GetCachedString(1276402993)}))
                    .OrderItem = Trim(NfceUtilities.GetNodeTextByPath(prodnode, StringResources.GetCachedString(1276403004), {StringResources.GetCachedString(1276402993)}))
                End With
                ' The product node is not used again; all later reads go through `detnode`.
                prodnode = Nothing

                Dim impostonode As XmlNode
                Dim icmistnode As XmlNode
                Dim localnode As XmlNode

                ' `InnerText` joins the text of every descendant of the found node, so the
                ' description includes all nested text, trimmed only at the ends.
                impostonode = NfceUtilities.SelectDescendantNode(detnode, StringResources.GetCachedString(1276402958), String.Empty, False, False)
                If impostonode IsNot Nothing Then
                    itens(indice).Product.FullDescription = Trim(impostonode.InnerText)
                End If
                ' The same variable is reused for a second lookup under `detnode`. Everything up
                ' to the end of this If runs only when that node exists; otherwise the entry's
                ' `Values` keep whatever they held before.
                impostonode = NfceUtilities.SelectDescendantNode(detnode, StringResources.GetCachedString(1276402974), String.Empty, False, False)
                If impostonode IsNot Nothing Then

                    ' Read directly under the tax node, separate from the product-level `Discount`
                    ' read earlier.
                    itens(indice).Values.Discount.Amount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(impostonode, StringResources.GetCachedString(1276400087), Nothing))

                    ' The first optional group: it supplies `ExemptReliefRate` and, through a
                    ' direct child, `FuelTax`.
                    icmistnode = NfceUtilities.SelectDescendantNode(impostonode, StringResources.GetCachedString(1276403048), String.Empty, False, False)
                    If icmistnode IsNot Nothing Then
                        With itens(indice).Values
                            .ExemptReliefRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276403071), Nothing))
                            ' `FindChildByName` is used for the inner lookups throughout, while
                            ' the group nodes themselves are found with `SelectDescendantNode`.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276842891))
                            If localnode IsNot Nothing Then
                                ' `FuelTax` can be replaced later in the benefit block if that
                                ' block's first child exists, because the later assignment runs
                                ' after this one.
                                .FuelTax = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276400050), Nothing))
                            End If
                        End With
                    End If

                    icmistnode = Nothing
                    ' The main group. Each `FindChildByName` below looks for a different child
                    ' name, and every one that exists writes into the same `Values` fields in
                    ' order. When several are present, the last one written wins for `CstOrigin`,
                    ' `Code` and any shared field, while fields a later child does not set keep
                    ' the earlier value.
                    icmistnode = NfceUtilities.SelectDescendantNode(impostonode, StringResources.GetCachedString(1276842649), String.Empty, False, False)
                    If icmistnode IsNot Nothing Then
                        With itens(indice).Values

                            ' Inside these With blocks `.Code` is `Values.Code`, a different field
                            ' from the `Product.Code` filled earlier.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276403016))
                            If localnode IsNot Nothing Then
                                ' `CShort` raises `OverflowException` for parsed values outside
                                ' -32768 to 32767 and rounds fractions to the nearest even
                                ' integer. The same applies to every `CstOrigin` assignment below.
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))

                                ' `Code` here is read from the element named by key 1277130739.
                                ' From the child at key 1276402674 onward, the groups read it from
                                ' key 1276402626 instead.
                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)

                                ' `IcmsBase` uses key 1276399832 here. The same key later feeds
                                ' `IcmsDeferred`, `StBase`, `IpiUnitRate` and `ImportTax` in other
                                ' groups, so the name's meaning depends on the parent.
                                .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399654), Nothing))
                                .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402336), Nothing))
                                .FcpBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402348), Nothing))
                                .FcpRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399742), Nothing))

                            End If

                            ' This child sets the widest field list so far, adding the PIS,
                            ' COFINS, FCP value and deferral fields on top of those from the
                            ' previous child.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402363))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))

                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)

                                .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399654), Nothing))
                                .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402336), Nothing))
                                .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402308), Nothing))
                                .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399666), Nothing))
                                .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402321), Nothing))
                                .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402403), Nothing))
                                .PisRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402413), Nothing))
                                .FcpValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402428), Nothing))
                                .FcpBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402348), Nothing))
                                .FcpRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399742), Nothing))
                                .DeferralValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402377), Nothing))
                                .DeferralBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402392), Nothing))
                                .DeferralRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399685), Nothing))
                            End If

                            ' This child also sets `IcmsRate` from key 1276402230, but it leaves
                            ' the PIS and deferral fields untouched.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402213))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))

                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)

                                .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399654), Nothing))
                                .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402336), Nothing))
                                .IcmsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402230), Nothing))
                                .FcpValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402428), Nothing))
                                .FcpBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402348), Nothing))
                                .FcpRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399742), Nothing))
                            End If

                            ' This child sets the IPI base, PIS, COFINS and deferral fields but no
                            ' FCP fields.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402179))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))

                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)

                                .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399654), Nothing))
                                .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402336), Nothing))
                                .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402308), Nothing))
                                .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399666), Nothing))
                                .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402321), Nothing))
                                .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402403), Nothing))
                                .PisRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402413), Nothing))
                                .DeferralValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402377), Nothing))
                                .DeferralBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402392), Nothing))
                                .DeferralRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399685), Nothing))
                            End If

                            ' Only the origin and code are taken here, so all other fields keep
                            ' what earlier children wrote.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402188))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))
                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                            End If

                            ' This child mirrors the field list of the child at key 1276402213.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402201))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))
                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)

                                .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399654), Nothing))
                                .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402336), Nothing))
                                .IcmsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402230), Nothing))
                                .FcpValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402428), Nothing))
                                .FcpBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402348), Nothing))
                                .FcpRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399742), Nothing))
                            End If

                            ' The only children that fill the INSS and reduction fields are this
                            ' one and the one at key 1276402462.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402282))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))
                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                                .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399666), Nothing))
                                .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402403), Nothing))
                                .InssValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402295), Nothing))
                                .InssBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402245), Nothing))
                                .InssRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399702), Nothing))
                                ' Stored as the complement of the read value: a text of "40" gives
                                ' `ReductionRate` 60, and a parsed 0 gives 100.
                                .ReductionRate = 100 - Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402261), Nothing))
                                .ReductionBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402602), Nothing))
                                .ReductionFlag = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402612), Nothing))
                                .ReductionValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402564), Nothing))
                            End If

                            ' This child sets the IPI base plus PIS and COFINS values along with
                            ' the ICMS and FCP fields, and adds the deferral triple.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402580))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))
                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)

                                .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399654), Nothing))
                                .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402336), Nothing))
                                .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402308), Nothing))
                                .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399666), Nothing))
                                .IcmsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402230), Nothing))
                                .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402321), Nothing))
                                .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402403), Nothing))
                                .PisRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402413), Nothing))
                                .FcpValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402428), Nothing))
                                .FcpBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402348), Nothing))
                                .FcpRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399742), Nothing))
                                .DeferralValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402377), Nothing))
                                .DeferralBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402392), Nothing))
                                .DeferralRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399685), Nothing))
                            End If

                            ' Same field list as the previous child, read from the same keys.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402657))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))
                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)

                                .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399654), Nothing))
                                .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402336), Nothing))
                                .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402308), Nothing))
                                .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399666), Nothing))
                                .IcmsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402230), Nothing))
                                .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402321), Nothing))
                                .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402403), Nothing))
                                .PisRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402413), Nothing))
                                .FcpValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402428), Nothing))
                                .FcpBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402348), Nothing))
                                .FcpRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399742), Nothing))
                                .DeferralValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402377), Nothing))
                                .DeferralBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402392), Nothing))
                                .DeferralRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399685), Nothing))
                            End If

                            ' From here on, `Code` is read from key 1276402626. This child also
                            ' supplies the converted quantity and amount.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402674))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))

                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402626), Nothing), False)

                                ' `ConvertedQuantity` and `ConvertedAmount` are also written by
                                ' the children at keys 1276402494 and 1276402510.
                                .ConvertedQuantity = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402638), Nothing))

                                .ConvertedAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402648), Nothing))
                            End If

                            ' Only the origin and code, read from the newer code key.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402478))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))

                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402626), Nothing), False)
                            End If

                            ' This child adds converted and deferral fields on top of the IPI
                            ' base, PIS and COFINS values.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402494))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))
                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402626), Nothing), False)

                                .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402308), Nothing))
                                .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399666), Nothing))
                                .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402321), Nothing))
                                .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402403), Nothing))
                                .ConvertedQuantity = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402638), Nothing))
                                .ConvertedAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402648), Nothing))
                                .DeferralValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402377), Nothing))
                                .DeferralBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402392), Nothing))
                                .DeferralRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399685), Nothing))
                            End If

                            ' Like the previous child but without the converted fields.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402446))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))
                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402626), Nothing), False)
                                .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402308), Nothing))
                                .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399666), Nothing))
                                .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402321), Nothing))
                                .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402403), Nothing))
                                .DeferralValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402377), Nothing))
                                .DeferralBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402392), Nothing))
                                .DeferralRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399685), Nothing))
                            End If

                            ' This child zeroes the PIS fields explicitly, so any PIS base or
                            ' amount written by an earlier child in this group is cleared. It then
                            ' fills the COFINS pair, which no other child here sets.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402462))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))

                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402626), Nothing), False)
                                .PisBase = 0
                                .PisAmount = 0
                                .CofinsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402542), Nothing))
                                .CofinsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402553), Nothing))
                                .DeferralValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402377), Nothing))
                                .DeferralBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402392), Nothing))
                                .DeferralRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399685), Nothing))
                                .InssValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402295), Nothing))
                                .InssBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402245), Nothing))
                                .InssRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399702), Nothing))
                                ' The same complement rule as the earlier reduction rate: a read
                                ' 25 becomes 75.
                                .ReductionRate = 100 - Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402261), Nothing))
                                .ReductionBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402602), Nothing))
                                .ReductionFlag = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402612), Nothing))
                                .ReductionValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402564), Nothing))
                            End If

                            ' The last child in the group, so when present its fields override
                            ' every earlier child that shares them.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276402510))
                            If localnode IsNot Nothing Then
                                .CstOrigin = CShort(Numeros.Val(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276403029), Nothing)))
                                .Code = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402626), Nothing), False)

                                .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402336), Nothing))
                                .IcmsAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399654), Nothing))
                                .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402308), Nothing))
                                .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399666), Nothing))
                                .CofinsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402321), Nothing))
                                .PisAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402403), Nothing))
                                .ConvertedQuantity = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402638), Nothing))
                                .ConvertedAmount = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402648), Nothing))
                                .DeferralValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402377), Nothing))
                                .DeferralBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276402392), Nothing))
                                .DeferralRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399685), Nothing))
                            End If

                        End With
                    End If

                    icmistnode = Nothing
                    ' The benefit group is looked up under the tax node by the same cached key
                    ' (1276842891) that the first group used for a direct child.
                    icmistnode = NfceUtilities.SelectDescendantNode(impostonode, StringResources.GetCachedString(1276842891), String.Empty, False, False)
                    If icmistnode IsNot Nothing Then
                        With itens(indice).Values
                            ' `CInt` rounds and raises `OverflowException` outside the `Integer`
                            ' range.
                            .BenefitCode = CInt(Numeros.Val(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276402526), Nothing)))
                            ' Any zero or negative result, for example -3 or a text that parses to
                            ' 0, is replaced by 999, so `BenefitCode` is always positive after
                            ' this block runs.
                            If .BenefitCode <= 0 Then
                                .BenefitCode = 999
                            End If

                            ' Fills `CstCode`, `IcmsDeferred`, `ExemptRate`, the unit-quantity
                            ' flag and `FuelTax`, which here replaces the value set by the first
                            ' group.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276401829))
                            If localnode IsNot Nothing Then
                                .CstCode = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                                .IcmsDeferred = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .ExemptRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276401847), Nothing))
                                ' True only when `ExemptRate` is zero or negative and the second
                                ' read value is positive. For example, `ExemptRate` 0 with 2.5
                                ' gives True, while `ExemptRate` 1.2 gives False whatever the
                                ' other value. `And` evaluates both sides.
                                .UsesUnitQuantity = .ExemptRate <= 0 And Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276401794), Nothing)) > 0
                                .FuelTax = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276400002), Nothing))
                            End If

                            ' When present, this child's code replaces the `CstCode` set by the
                            ' previous child.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276401806))
                            If localnode IsNot Nothing Then
                                .CstCode = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                            End If
                        End With
                    End If

                    icmistnode = Nothing
                    ' Four alternative children all write `SimpleNationalCode` and, for three of
                    ' them, `StBase`, `StValue` and `StRate`; the last present child wins.
                    icmistnode = NfceUtilities.SelectDescendantNode(impostonode, StringResources.GetCachedString(1277086606), String.Empty, False, False)
                    If icmistnode IsNot Nothing Then
                        With itens(indice).Values
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276401818))
                            If localnode IsNot Nothing Then
                                .SimpleNationalCode = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                                .StBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .StValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276400009), Nothing))
                                .StRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276401892), Nothing))
                            End If

                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276401907))
                            If localnode IsNot Nothing Then
                                .SimpleNationalCode = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                                ' This child takes `StBase` and `StRate` from keys 1276401917 and
                                ' 1276401871, not from the keys the other two children use.
                                .StBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276401917), Nothing))
                                .StValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276400009), Nothing))
                                .StRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276401871), Nothing))
                            End If

                            ' Only the code is taken, so any ST values from earlier children stay.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276401887))
                            If localnode IsNot Nothing Then
                                .SimpleNationalCode = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                            End If

                            ' Reads the same keys as the child at key 1276401818 and overrides it
                            ' when both exist.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276401707))
                            If localnode IsNot Nothing Then
                                .SimpleNationalCode = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                                .StBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .StValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276400009), Nothing))
                                .StRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276401892), Nothing))
                            End If
                        End With
                    End If

                    ' No reset is needed before this lookup because the assignment replaces the
                    ' previous group node outright.
                    icmistnode = NfceUtilities.SelectDescendantNode(impostonode, StringResources.GetCachedString(1277086612), String.Empty, False, False)
                    If icmistnode IsNot Nothing Then
                        With itens(indice).Values
                            ' The IPI children follow the same last-present-wins order for
                            ' `IpiCode`, `IpiUnitRate`, `IpiValue` and `IpiDeductible`.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276401717))
                            If localnode IsNot Nothing Then
                                .IpiCode = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                                .IpiUnitRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .IpiValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276400020), Nothing))
                                .IpiDeductible = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276401674), Nothing))
                            End If

                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276401684))
                            If localnode IsNot Nothing Then
                                .IpiCode = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                                ' This child reads the unit rate and deductible from keys
                                ' 1276401917 and 1276401871, the same keys the second ST child
                                ' used.
                                .IpiUnitRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276401917), Nothing))
                                .IpiValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276400020), Nothing))
                                .IpiDeductible = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276401871), Nothing))
                            End If

                            ' Only the code is taken here.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276401765))
                            If localnode IsNot Nothing Then
                                .IpiCode = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                            End If

                            ' Reads the same keys as the child at key 1276401717 and overrides it
                            ' when both exist.
                            localnode = NfceUtilities.FindChildByName(icmistnode, StringResources.GetCachedString(1276401780))
                            If localnode IsNot Nothing Then
                                .IpiCode = Formatacao.So_Numeros(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1277130739), Nothing), False)
                                .IpiUnitRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276399832), Nothing))
                                .IpiValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276400020), Nothing))
                                .IpiDeductible = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(localnode, StringResources.GetCachedString(1276401674), Nothing))
                            End If
                        End With
                    End If

                    ' These totals go into `Values.Breakdown`, a separate part from the top-level
                    ' `Values` fields with similar names such as `IpiRate` or `PisBase`.
                    icmistnode = NfceUtilities.SelectDescendantNode(impostonode, StringResources.GetCachedString(1276401733), String.Empty, False, False)
                    If icmistnode IsNot Nothing Then
                        With itens(indice).Values.Breakdown
                            .IcmsBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276401754), Nothing))
                            .IcmsRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276402090), Nothing))
                            .IcmsValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276402107), Nothing))
                            .IpiBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276402057), Nothing))
                            .IpiRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276402078), Nothing))
                            .IpiValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276399620), Nothing))
                            .PisBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276399637), Nothing))
                            .PisValue = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276399723), Nothing))
                        End With
                    End If

                    ' The import group. `Product.IsFree` is computed only when this node exists;
                    ' otherwise it keeps its prior value, whatever the CFOP is.
                    icmistnode = NfceUtilities.SelectDescendantNode(impostonode, StringResources.GetCachedString(1277098075), String.Empty, False, False)
                    If icmistnode IsNot Nothing Then
                        With itens(indice).Values
                            .ImportTax = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276399832), Nothing))
                            .ImportBase = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276402163), Nothing))
                            .ImportRate = Numeros.ValEx(NfceUtilities.GetNodeTextByPath(icmistnode, StringResources.GetCachedString(1276402175), Nothing))

                            Dim gerar_servico_nfe As Boolean = False
                            ' Parses the CFOP stored earlier; a text of "5933" gives 5933 and sets
                            ' the flag.
                            Dim cfop_num As Double = Numeros.Val(itens(indice).Product.CFOP)
                            ' Only these four exact values set the flag; every other CFOP leaves
                            ' it False.
                            If cfop_num = 5124 OrElse cfop_num = 6124 OrElse _
                                cfop_num = 5933 OrElse cfop_num = 6933 Then
                                gerar_servico_nfe = True
                            End If

                            ' True when any of the three import amounts is above zero or the CFOP
                            ' matched. For example, all three at 0 with CFOP "5102" gives False,
                            ' while the same amounts with "6124" give True.
                            itens(indice).Product.IsFree = .ImportBase > 0 Or .ImportTax > 0 Or _
                                .ImportRate > 0 Or gerar_servico_nfe
                        End With
                    End If

                End If
                ' Cleared so the next entry's group lookups start without a node from this one.
                localnode = Nothing
                ' Advances only for entries that got a slot, keeping `indice` equal to the number
                ' of filled slots.
                indice += 1
            End If
        Next
        ' Equals the array length, or 0 when no child was accepted and `itens` is still Nothing.
        itemCount = indice
        ' Returns Nothing when no entry was accepted, so callers must check for Nothing as well as
        ' the count.
        Return itens

    End Function

End Class
