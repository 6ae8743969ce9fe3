' Reads invoice line items out of the XML held in the reader's root node and turns them into item
' entries for a fiscal text writer. ReadItems first walks a path of element names down from that
' root. It then scans the children of the node it reaches for item elements, reading product,
' value and tax fields from one required sub-section and extra tax fields from an optional second
' one. It returns the array and reports the number of entries through a ByRef count. The two
' delegate types take an index by reference, so a callee can move it.
Option Compare Binary
Option Strict On
Option Explicit On

Imports System.Xml

Partial Public NotInheritable Class InvoiceXmlReader

	Public Delegate Sub IndexedCallback(text As String, ByRef index As Integer)
	Public Delegate Sub FieldCallback(name As String, value As String, ByRef index As Integer)

	''' <summary>
	''' Returns Nothing, with count left at zero, when any path element is Nothing, a step of the
	''' path finds no node, the reached node has no child list, or no child qualifies as an item;
	''' otherwise count equals the array length. For example, if the target node has three children,
	''' two carry the item tag and only one of those has the required section, the result is a
	''' one-element array with count 1.
	''' </summary>
	Private Function ReadItems(ByRef path As String(), ByRef count As Integer) As FiscalTextWriter.ItemEntry()
		Dim items As FiscalTextWriter.ItemEntry() = Nothing
		Dim itemTag As String
		Dim itemCount As Integer
		Dim index As Integer
		Dim currentNode As XmlNode
		Dim childNode As XmlNode
		Dim sectionNode As XmlNode
		Dim startsAtRoot As Boolean = False
		Dim lastIndex As Integer

		' Set before any early return so every failure path reports zero items.
		count = 0

		' Any exception while testing the first element, such as the path itself being Nothing, is
		' treated as not starting at the root.
		Try
			startsAtRoot = (path.Length > 0) AndAlso path(0).Equals(StringResources.GetCachedString(1276682617))
		Catch
			startsAtRoot = False
		End Try

		currentNode = Me._rootNode
		' With an empty array UBound is -1, so the loop body never runs and the search starts and
		' ends at the root node.
		lastIndex = UBound(path)
		For index = 0 To lastIndex
			If path(index) Is Nothing Then Return Nothing
			' Elements equal to the marker string are skipped rather than searched, so the marker
			' only sets the startsAtRoot flag passed to every lookup; each other element narrows
			' currentNode to a matching descendant of the previous one.
			If Not path(index).Equals(StringResources.GetCachedString(1276682617)) Then
				currentNode = NfceUtilities.SelectDescendantNode(currentNode, path(index), String.Empty, startsAtRoot, False)
				If currentNode Is Nothing Then Return Nothing
			End If
		Next
		If currentNode.ChildNodes Is Nothing Then Return Nothing
		itemCount = 0
		itemTag = StringResources.GetCachedString(1276402704)
		For Each childNode In currentNode.ChildNodes
			' The child name is trimmed and lower-cased before an exact comparison under Option
			' Compare Binary, so it matches only if the cached tag equals that lowered form.
			If LCase(Trim(childNode.Name)) = itemTag Then
				sectionNode = NfceUtilities.SelectDescendantNode(childNode, StringResources.GetCachedString(1276404295), String.Empty, False, False)
				' A child without the required section is skipped entirely: no slot is added and
				' itemCount does not advance.
				If sectionNode Is Nothing Then Continue For
				If sectionNode IsNot Nothing Then
					' Grows the array by one slot for each accepted item and keeps the earlier
					' entries; itemCount always indexes the new last slot.
					ReDim Preserve items(itemCount)
					With items(itemCount).Product
						' Every item is marked both free and a service. Fields that have no source
						' in this section get fixed empty or zero defaults.
						.IsFree = True
						.Number = NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404306), Nothing)
						.Ncm = NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404318), Nothing)
						.Name = NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276403134), Nothing)
						.Quantity = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276403082), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.UnitValue = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404650), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.Discount = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276399921), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.Surcharge = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276400126), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.Code = String.Empty
						.CFOP = String.Empty
						.IcmsRate = 0.0R
						.IpiRate = 0.0R
						.PisRate = 0.0R
						.Source = String.Empty
						.IsService = True
						.LotNumber = String.Empty
						.LotQuantity = 0
						.Manufacture = String.Empty
						.Order = String.Empty
						.OrderItem = String.Empty
					End With
					With items(itemCount).Values
						.ImportTax = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404358), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.ImportBase = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404662), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.ImportRate = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276399933), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
					End With
					With items(itemCount).Tax
						' CInt rounds a fractional result to the nearest integer, sends halves to
						' the even neighbour, and raises an overflow error for values outside the
						' Integer range.
						.Index = CInt(NORRARA.Numeros.Val(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404669), Nothing)))
						.IcmsBase = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404623), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.IcmsRate = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404633), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.IcmsValue = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404393), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.IpiBase = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404712), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.IpiRate = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404727), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.IpiValue = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404678), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.PisBase = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276405118), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.PisRate = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404691), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.PisValue = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404515), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.CofinsBase = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276399972), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.CofinsRate = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404528), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.CofinsValue = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404482), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.IiBase = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276405086), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.IiValue = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404493), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.IbsBase = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404579), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						.IbsRate = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276405067), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
					End With
					sectionNode = Nothing
				End If
				' The second section is optional; when it is absent, the IBS value and CBS fields
				' keep whatever the new slot already held.
				sectionNode = NfceUtilities.SelectDescendantNode(childNode, StringResources.GetCachedString(1276404598), String.Empty, False, False)
				If sectionNode IsNot Nothing Then
					With items(itemCount)
						With .Tax
							.IbsValue = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404546), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
							.CbsBase = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276399666), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
							.CbsRate = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404557), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
							.CbsValue = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(sectionNode, StringResources.GetCachedString(1276404574), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
						End With
					End With
				End If
				' Counted only here, after the required section was read, so itemCount stays equal
				' to the number of filled slots.
				itemCount += 1
			End If
		Next
		count = itemCount
		Return items
	End Function

End Class
