' Handles a click on CancelButton by building a popup menu whose entries depend on two database
' lookups keyed by the number in ProductBox, on a session permission and on ClientBox. It then
' acts on the key of the entry the user picks. One lookup decides between numbered entries read
' from a recordset and a single entry that opens manual entry. The permission branch adds four
' submenus of six date choices each. The chosen key is normalised, a flag is derived from it, and
' a Select Case sends it to ImportSelectedItems with a cutoff date, to OpenManualEntry, or to
' SelectionForm for a listed number.
Partial Public NotInheritable Class RecordForm8
    Inherits System.Windows.Forms.Form

    Private Sub ShowPeriodMenu(sender As Object, e As EventArgs) Handles CancelButton.Click
        Dim vMenu As NORRARA.Visual.PopUpMenu
        Dim pTipo As String
        Dim vPopUp As New NORRARA.Visual.PopUpMenu

        vPopUp.Title = StringResources.GetCachedString(1276154006)
        ' Val reads the leading number of ProductBox.Text and yields 0 when there is none, so the
        ' filters are built as text with that number appended. Both lookups run on every click,
        ' whatever branch follows.
        Dim pExisteContrato As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277083632), StringResources.GetCachedString(1276823411) & Val(ProductBox.Text), True, StringResources.GetCachedString(1276682617))
        Dim pSoMensal As Boolean
        Dim Rst As NORRARA.Dados.Recordset
        ' pExistePeriodo matters beyond the contract branch, because it also suppresses the date
        ' submenus further down.
        Dim pExistePeriodo As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1277083469) & Val(ProductBox.Text), True, StringResources.GetCachedString(1276682617))

        If pExisteContrato Then
            If pExistePeriodo Then
                Rst = Nothing
                ' Rst is cleared before the call, which hands back a recordset through it. Rows
                ' are walked only when the returned count is positive, so a zero result adds no
                ' entries.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276154109) & Val(ProductBox.Text), Rst, String.Empty, True, String.Empty, False) > 0 Then
                    Do Until Rst.EOF
                        ' Each row becomes one entry whose key is a fixed prefix plus the row's
                        ' integer value. Case Else below recognises that prefix and extracts the
                        ' number again, so a row value of 42 gives a key ending in 42, which opens
                        ' SelectionForm with 42.
                        vPopUp.AddMenu(StringResources.GetCachedString(1276153908) & Rst.ValueInteger(StringResources.GetCachedString(1276650624)), StringResources.GetCachedString(1276153953) & Rst.ValueInteger(StringResources.GetCachedString(1276650624)), False, False, True, True, Nothing)
                        Rst.MoveNext()
                    Loop
                    Rst = Nothing
                End If
            Else
                ' With a contract but no matching period rows, a single entry is offered instead.
                ' Its key is the one the Select Case handles by opening manual entry.
                vPopUp.AddMenu(StringResources.GetCachedString(1276153973), StringResources.GetCachedString(1276127872), False, False, True, True, Nothing)
            End If
        End If

        ' The date submenus need the permission, no period rows and a positive client number,
        ' independent of pExisteContrato, so they can be the only entries. If neither block adds
        ' anything, the popup shows only its title.
        If AppSession.Session.FeatureFlags.HasPermission() AndAlso Not pExistePeriodo AndAlso Val(ClientBox.Text) > 0 Then
            vPopUp.AddSep()

            ' A new vMenu instance is created before each submenu so every parent entry keeps its
            ' own child menu. All four submenus share the same six captions but return different
            ' keys, and the parent entries themselves return an empty key.
            vMenu = New NORRARA.Visual.PopUpMenu
            vMenu.Title = StringResources.GetCachedString(1276154282)
            vMenu.AddMenu(StringResources.GetCachedString(1276154340), StringResources.GetCachedString(1276154306), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276154146), StringResources.GetCachedString(1276154118), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276154218), StringResources.GetCachedString(1276154199), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157568), StringResources.GetCachedString(1276157686), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157649), StringResources.GetCachedString(1276157447), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157542), StringResources.GetCachedString(1276157514), False, False, True, True, Nothing)
            vPopUp.AddMenu(StringResources.GetCachedString(1276154282), String.Empty, False, False, True, True, vMenu)

            vMenu = New NORRARA.Visual.PopUpMenu
            vMenu.Title = StringResources.GetCachedString(1276157867)
            vMenu.AddMenu(StringResources.GetCachedString(1276154340), StringResources.GetCachedString(1276157926), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276154146), StringResources.GetCachedString(1276157905), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276154218), StringResources.GetCachedString(1276157700), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157568), StringResources.GetCachedString(1276157760), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157649), StringResources.GetCachedString(1276157106), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157542), StringResources.GetCachedString(1276157084), False, False, True, True, Nothing)
            vPopUp.AddMenu(StringResources.GetCachedString(1276157867), String.Empty, False, False, True, True, vMenu)

            vPopUp.AddSep()

            vMenu = New NORRARA.Visual.PopUpMenu
            vMenu.Title = StringResources.GetCachedString(1276157132)
            vMenu.AddMenu(StringResources.GetCachedString(1276154340), StringResources.GetCachedString(1276156953), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276154146), StringResources.GetCachedString(1276156992), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276154218), StringResources.GetCachedString(1276157359), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157568), StringResources.GetCachedString(1276157411), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157649), StringResources.GetCachedString(1276157381), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157542), StringResources.GetCachedString(1276157231), False, False, True, True, Nothing)
            vPopUp.AddMenu(StringResources.GetCachedString(1276157207), String.Empty, False, False, True, True, vMenu)

            vMenu = New NORRARA.Visual.PopUpMenu
            vMenu.Title = StringResources.GetCachedString(1276157262)
            vMenu.AddMenu(StringResources.GetCachedString(1276154340), StringResources.GetCachedString(1276156564), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276154146), StringResources.GetCachedString(1276156622), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276154218), StringResources.GetCachedString(1276156420), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157568), StringResources.GetCachedString(1276156491), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157649), StringResources.GetCachedString(1276156860), False, False, True, True, Nothing)
            vMenu.AddMenu(StringResources.GetCachedString(1276157542), StringResources.GetCachedString(1276156913), False, False, True, True, Nothing)
            vPopUp.AddMenu(StringResources.GetCachedString(1276157262), String.Empty, False, False, True, True, vMenu)
        End If

        ' The returned key is trimmed and lowercased, and LCase and Trim turn Nothing into an
        ' empty string, so every comparison below works against that form.
        pTipo = LCase(Trim(vPopUp.ShowPopupMenu(CancelButton)))
        vPopUp = Nothing

        ' pSoMensal defaults to True. When the key contains one marker string, another string is
        ' removed from it and the flag turns False, all before the Select Case runs.
        pSoMensal = True
        If pTipo.Contains(StringResources.GetCachedString(1276156724)) Then
            pTipo = Replace(pTipo, StringResources.GetCachedString(1276156681), String.Empty)
            pSoMensal = False
        End If

        ' The cases list keys from the first and third submenus, paired item by item. Keys from
        ' the second and fourth submenus reach a case only if the Replace above turned them into
        ' one of these. The fourth argument comes from a suffix check on the possibly stripped
        ' key, and the third is True in every import call.
        Select Case pTipo
            Case StringResources.GetCachedString(1276157514), StringResources.GetCachedString(1276157231)
                ' The sixth item of a submenu passes 31 December of the current year.
                Call ImportSelectedItems(pSoMensal, New Date(Now.Year, 12, 31), True, pTipo.EndsWith(StringResources.GetCachedString(1276156771)))
            Case StringResources.GetCachedString(1276157686), StringResources.GetCachedString(1276157411)
                ' vData starts at a fixed date and is handed to the helper to fill from the base
                ' date; the fixed value is what gets passed on if the helper leaves it unchanged.
                ' Here the base is three months ahead, so 15 March gives 15 June.
                Dim vData As Date = #1/1/1753#
                NORRARA.DataHora.RetornaUltimoDiaMes(Now.Date.AddMonths(3), vData)
                Call ImportSelectedItems(pSoMensal, vData, True, pTipo.EndsWith(StringResources.GetCachedString(1276156771)))
            Case StringResources.GetCachedString(1276157447), StringResources.GetCachedString(1276157381)
                Dim vData As Date = #1/1/1753#
                ' Same pattern with a base six months ahead. AddMonths clamps to the target
                ' month's length, so 31 August gives 28 or 29 February.
                NORRARA.DataHora.RetornaUltimoDiaMes(Now.Date.AddMonths(6), vData)
                Call ImportSelectedItems(pSoMensal, vData, True, pTipo.EndsWith(StringResources.GetCachedString(1276156771)))
            Case StringResources.GetCachedString(1276154306), StringResources.GetCachedString(1276156953)
                ' The first item passes today's date directly, without the month helper.
                Call ImportSelectedItems(pSoMensal, Now.Date, True, pTipo.EndsWith(StringResources.GetCachedString(1276156771)))
            Case StringResources.GetCachedString(1276154118), StringResources.GetCachedString(1276156992)
                Dim vData As Date = #1/1/1753#
                ' The base here is today itself; the next case uses one month ahead.
                NORRARA.DataHora.RetornaUltimoDiaMes(Now.Date, vData)
                Call ImportSelectedItems(pSoMensal, vData, True, pTipo.EndsWith(StringResources.GetCachedString(1276156771)))
            Case StringResources.GetCachedString(1276154199), StringResources.GetCachedString(1276157359)
                Dim vData As Date = #1/1/1753#
                NORRARA.DataHora.RetornaUltimoDiaMes(Now.Date.AddMonths(1), vData)
                Call ImportSelectedItems(pSoMensal, vData, True, pTipo.EndsWith(StringResources.GetCachedString(1276156771)))
            Case StringResources.GetCachedString(1276127872)
                ' IsInserting is cleared first so that only a change made while OpenManualEntry
                ' runs can make it True, and IsEditing is True only around that call. When
                ' IsInserting ends up True, items are reselected by the product code.
                IsInserting = False
                IsEditing = True
                Call OpenManualEntry(False)
                IsEditing = False
                If IsInserting Then
                    Call SelectItemsByCode(CInt(Val(ProductBox.Text)), False)
                End If
            Case Else
                If pTipo.StartsWith(StringResources.GetCachedString(1276153953)) Then
                    ' So_Numeros is applied to the key and Val converts the result, so a value of
                    ' 0, including a key with no digits, does nothing. The text box is set only
                    ' when ShowOrActivateForm returns True, and it is set before LoadCustomerData
                    ' is called.
                    Dim vNumero As Integer = CInt(Val(NORRARA.Formatacao.So_Numeros(pTipo, False)))
                    If vNumero > 0 Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Normal, DialogResult.None) Then
                            My.Forms.SelectionForm.GetReferenceTextBox().Text = CStr(vNumero)
                            My.Forms.SelectionForm.LoadCustomerData()
                        End If
                    End If
                End If
        End Select

    End Sub
End Class
