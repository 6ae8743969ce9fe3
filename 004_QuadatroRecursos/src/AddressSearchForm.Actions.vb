' Turns a requested code into a set of search-field definitions for this form, and holds a few
' small helpers for stepping and data access. ProcessAction compares RequestedCode against five
' resource strings. The matching branch calls ConfigureField once per numbered slot, then sets
' ErrorMessage and BaseFilter, and in some branches also IsConfirmed and ExtraCriteria, which the
' rest of the class shares as state. ProcessAction reads RequestedCode and ExtraCriteria, so both
' need their intended values before it runs. The SetStep methods only assign SelectedIndex, and
' InvokeAction and SetTableField hand work to FormStateHelpers and the session database.
Imports Microsoft.VisualBasic
Imports System

Imports System.Windows.Forms

Partial Public NotInheritable Class AddressSearchForm
    Inherits Form

    ''' <summary>
    ''' Returns True when RequestedCode matched a handled code and its slots were configured, and
    ''' False otherwise. The result is assigned through the function name, so it is True from the
    ''' start and only Case Else clears it. Within each branch, slots are numbered from 1 upward,
    ''' and every branch overwrites ErrorMessage and BaseFilter each time it runs.
    ''' </summary>
    Private Function ProcessAction() As Boolean


        ProcessAction = True
        ' Each Case value is fetched from StringResources at comparison time. Select Case takes
        ' the first match in order, so if two resources resolved to the same text, the later
        ' branch could never be reached.
        Select Case RequestedCode
            Case StringResources.GetCachedString(1276646021)
                ' The lookup arguments on this slot (1276646232, 1276671940, 1276645214,
                ' 1276644844) reappear in the third branch's slot 4, the fourth branch's slot 6
                ' and both variants of the fifth branch's slot 3. A change to this field therefore
                ' has to be repeated in each copy.
                ConfigureField(1, StringResources.GetCachedString(1276829666), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276935704), String.Empty, StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276646232), True, String.Empty, String.Empty, StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276644844), Nothing, String.Empty)
                ' Type code 4 slots are the ones given a pair of defaults. The first is Today
                ' moved back 30 units of the interval named by the resource string, and the second
                ' is Today itself. Both are converted with CStr, so they follow the current
                ' culture's short date format and are recomputed on every call. CarData from the
                ' session database fills the position where other slots pass a resource or an
                ' empty string.
                ConfigureField(2, StringResources.GetCachedString(1276916966), CType(4, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276935799), AppSession.GetDatabase().CarData, StringResources.GetCachedString(1276683989), False, String.Empty, False, CStr(DateAdd(StringResources.GetCachedString(1276911820), -30, Today)), CStr(Today), String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigureField(3, StringResources.GetCachedString(1276935757), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276936103), String.Empty, StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276647189), True, String.Empty, String.Empty, StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276647699), Nothing, String.Empty)
                ConfigureField(4, StringResources.GetCachedString(1276672639), CType(0, NORRARA.Visual.TiposDados), 254, StringResources.GetCachedString(1276936080), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276902835), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ErrorMessage = StringResources.GetCachedString(1276936170)
                BaseFilter = StringResources.GetCachedString(1276936131)

            ' Second branch: five slots, with no option-list slot and no conditional slot.
            ' IsConfirmed is not assigned here, so it keeps whatever value it already had.
            Case StringResources.GetCachedString(1276647040)
                ConfigureField(1, StringResources.GetCachedString(1276823479), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276935186), String.Empty, StringResources.GetCachedString(1276683989), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigureField(2, StringResources.GetCachedString(1276916966), CType(4, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276935283), AppSession.GetDatabase().CarData, StringResources.GetCachedString(1276683989), False, String.Empty, False, CStr(DateAdd(StringResources.GetCachedString(1276911820), -30, Today)), CStr(Today), String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigureField(3, StringResources.GetCachedString(1276819533), CType(0, NORRARA.Visual.TiposDados), 40, StringResources.GetCachedString(1276935248), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276902835), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigureField(4, StringResources.GetCachedString(1276932505), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276935604), String.Empty, StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276643678), True, String.Empty, String.Empty, StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644844), Nothing, String.Empty)
                ConfigureField(5, StringResources.GetCachedString(1276932556), CType(0, NORRARA.Visual.TiposDados), 40, StringResources.GetCachedString(1276935579), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276902835), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ErrorMessage = StringResources.GetCachedString(1276935673)
                BaseFilter = StringResources.GetCachedString(1276935534)
            ' Third branch: slot 4 depends on ExtraCriteria, and users with full access also get
            ' an extra clause appended to ExtraCriteria.
            Case StringResources.GetCachedString(1276646610)
                ConfigureField(1, StringResources.GetCachedString(1276823479), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276935053), String.Empty, StringResources.GetCachedString(1276683989), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigureField(2, StringResources.GetCachedString(1276935155), CType(4, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276935108), AppSession.GetDatabase().CarData, StringResources.GetCachedString(1276683989), False, String.Empty, False, CStr(DateAdd(StringResources.GetCachedString(1276911820), -30, Today)), CStr(Today), String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigureField(3, StringResources.GetCachedString(1276916672), CType(3, NORRARA.Visual.TiposDados), 3, StringResources.GetCachedString(1276934955), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276646650), True, String.Empty, String.Empty, StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644844), Nothing, String.Empty)
                ' InStr with CompareMethod.Text ignores case and returns 0 when the text is not
                ' found, or when ExtraCriteria is empty or Nothing. In those cases slot 4 is
                ' added. When the text is already present, the form ends up with three slots.
                If InStr(1, ExtraCriteria, StringResources.GetCachedString(1276934920), CompareMethod.Text) <= 0 Then
                    ConfigureField(4, StringResources.GetCachedString(1276829666), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276934937), String.Empty, StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276646232), True, String.Empty, String.Empty, StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276644844), Nothing, String.Empty)
                End If
                ErrorMessage = StringResources.GetCachedString(1276935037)
                BaseFilter = StringResources.GetCachedString(1276934299)
                ' This append runs after the InStr test above, so slot 4 is decided on
                ' ExtraCriteria as it was on entry. The separator resource is added only when
                ' ExtraCriteria is not empty. For example, with an empty value and a row count of
                ' 7, the result is prefix, then "7", then suffix. With "X" already present, the
                ' result is "X", separator, prefix, "7", suffix. Each repeated call with full
                ' access appends another clause.
                If AccessControl.HasFullAccess() Then
                    ExtraCriteria = ExtraCriteria & If(ExtraCriteria = String.Empty, String.Empty, StringResources.GetCachedString(1276685770)) & StringResources.GetCachedString(1276934592) & CStr(AppSession.Session.Logger.GetRowCount()) & StringResources.GetCachedString(1276644595)
                End If
            ' Fourth branch: the same first three slots as the third branch, plus a separate slot
            ' 4, an option-list slot 5 and a conditional slot 6.
            Case StringResources.GetCachedString(1276646449)
                ConfigureField(1, StringResources.GetCachedString(1276823479), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276934436), String.Empty, StringResources.GetCachedString(1276683989), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigureField(2, StringResources.GetCachedString(1276935155), CType(4, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276934414), AppSession.GetDatabase().CarData, StringResources.GetCachedString(1276683989), False, String.Empty, False, CStr(DateAdd(StringResources.GetCachedString(1276911820), -30, Today)), CStr(Today), String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigureField(3, StringResources.GetCachedString(1276916672), CType(3, NORRARA.Visual.TiposDados), 3, StringResources.GetCachedString(1276934513), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276646650), True, String.Empty, String.Empty, StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644844), Nothing, String.Empty)
                ConfigureField(4, StringResources.GetCachedString(1276934490), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276937900), String.Empty, StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276646625), True, String.Empty, String.Empty, StringResources.GetCachedString(1276937882), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276647699), Nothing, String.Empty)
                ' Type code -2 slots are the ones given a string array in the option position,
                ' here three resource strings. Every other slot passes Nothing there.
                ConfigureField(5, StringResources.GetCachedString(1276644508), CType(-2, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276937967), String.Empty, StringResources.GetCachedString(1276683989), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, New String() {StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276937937), StringResources.GetCachedString(1276937762)}, String.Empty)
                ' This uses the same containment test as the third branch, so slot 6 is left out
                ' when ExtraCriteria already contains the resource text.
                If InStr(1, ExtraCriteria, StringResources.GetCachedString(1276934920), CompareMethod.Text) <= 0 Then
                    ConfigureField(6, StringResources.GetCachedString(1276846175), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276937775), String.Empty, StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276646232), True, String.Empty, String.Empty, StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276644844), Nothing, String.Empty)
                End If
                ErrorMessage = StringResources.GetCachedString(1276937751)
                BaseFilter = StringResources.GetCachedString(1276938143)
                ' The fourth and fifth branches set IsConfirmed to True. The other branches leave
                ' it unchanged.
                IsConfirmed = True
            Case StringResources.GetCachedString(1276646400)
                ' The two variants share slots 1 to 3. With myo() true, slot 4 uses type code 3
                ' and three more type code 3 slots follow, so the option list moves to slot 8. The
                ' BaseFilter resource also differs between the two variants.
                If AppSession.Session.FeatureFlags.myo() Then
                    ConfigureField(1, StringResources.GetCachedString(1276937240), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276937326), String.Empty, StringResources.GetCachedString(1276683989), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                    ConfigureField(2, StringResources.GetCachedString(1276847158), CType(3, NORRARA.Visual.TiposDados), 13, StringResources.GetCachedString(1276937635), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276646325), True, String.Empty, String.Empty, StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644844), Nothing, String.Empty)
                    ConfigureField(3, StringResources.GetCachedString(1276846175), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276937621), String.Empty, StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276646232), True, String.Empty, String.Empty, StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276644844), Nothing, String.Empty)
                    ConfigureField(4, StringResources.GetCachedString(1276847129), CType(3, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276937676), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276902835), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                    ConfigureField(5, StringResources.GetCachedString(1276937475), CType(3, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276937490), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276902835), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                    ConfigureField(6, StringResources.GetCachedString(1276937541), CType(3, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276937560), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276902835), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                    ConfigureField(7, StringResources.GetCachedString(1276936855), CType(3, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276936935), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276902835), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                    ' The option list reuses the resource 1276644933 from the fourth branch's
                    ' option list, followed by two values specific to this branch.
                    ConfigureField(8, StringResources.GetCachedString(1276821868), CType(-2, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276936927), String.Empty, StringResources.GetCachedString(1276683989), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, New String() {StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276936721), StringResources.GetCachedString(1276936801)}, String.Empty)
                    ' An empty ErrorMessage is set only in this branch's two variants. The other
                    ' branches assign a resource string.
                    ErrorMessage = String.Empty
                    BaseFilter = StringResources.GetCachedString(1276936823)
                    IsConfirmed = True
                Else
                    ' Fallback layout of five slots. It matches the variant above except that slot
                    ' 4 uses type code 1 and the option-list field sits in slot 5.
                    ConfigureField(1, StringResources.GetCachedString(1276937240), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276937326), String.Empty, StringResources.GetCachedString(1276683989), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                    ConfigureField(2, StringResources.GetCachedString(1276847158), CType(3, NORRARA.Visual.TiposDados), 13, StringResources.GetCachedString(1276937635), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276646325), True, String.Empty, String.Empty, StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644844), Nothing, String.Empty)
                    ConfigureField(3, StringResources.GetCachedString(1276846175), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276937621), String.Empty, StringResources.GetCachedString(1276683989), True, StringResources.GetCachedString(1276646232), True, String.Empty, String.Empty, StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276644844), Nothing, String.Empty)
                    ConfigureField(4, StringResources.GetCachedString(1276847129), CType(1, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276937676), StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276902835), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                    ConfigureField(5, StringResources.GetCachedString(1276821868), CType(-2, NORRARA.Visual.TiposDados), 10, StringResources.GetCachedString(1276936927), String.Empty, StringResources.GetCachedString(1276683989), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, New String() {StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276936721), StringResources.GetCachedString(1276936801)}, String.Empty)
                    ErrorMessage = String.Empty
                    BaseFilter = StringResources.GetCachedString(1276936199)
                    IsConfirmed = True
                End If
            Case Else
                ' Unknown codes configure nothing and leave ErrorMessage, BaseFilter,
                ' ExtraCriteria and IsConfirmed exactly as they were. Callers must check the False
                ' result before relying on that state.
                ProcessAction = False
        End Select
    End Function

    ''' <summary>
    ''' SetStep1 through SetStep11 each store their own number in SelectedIndex and do nothing else.
    ''' Whatever reacts to the change lives in the SelectedIndex member, not here.
    ''' </summary>
    Private Sub SetStep1()
        SelectedIndex = 1
    End Sub

    Private Sub SetStep2()
        SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Handles MyBase.Load runs this when the form loads, so the form starts with SelectedIndex 3
    ''' rather than 1.
    ''' </summary>
    Private Sub SetStep3() Handles MyBase.Load
        SelectedIndex = 3
    End Sub

    Private Sub SetStep4()
        SelectedIndex = 4
    End Sub

    Private Sub SetStep5()
        SelectedIndex = 5
    End Sub

    Private Sub SetStep6()
        SelectedIndex = 6
    End Sub

    Private Sub SetStep7()
        SelectedIndex = 7
    End Sub

    Private Sub SetStep8()
        SelectedIndex = 8
    End Sub

    Private Sub SetStep9()
        SelectedIndex = 9
    End Sub

    Private Sub SetStep10()
        SelectedIndex = 10
    End Sub

    Private Sub SetStep11()
        SelectedIndex = 11
    End Sub

    ''' <summary>
    ''' Its only effect is SetLoadingState(True). Nothing in this method turns the loading state
    ''' back off, so that is left to whatever code runs afterwards.
    ''' </summary>
    Private Sub ShowWarning()
        SetLoadingState(True)

    End Sub

    ''' <summary>
    ''' Wraps the single argument in a one-element Object array and passes it to ShowLookupDialog.
    ''' The remaining parameters are given empty strings and FieldSlot value 0.
    ''' </summary>
    Private Sub InvokeAction(ByVal actionName As String, ByRef argument As Object)

        FormStateHelpers.ShowLookupDialog(actionName, New Object() {argument}, String.Empty, String.Empty, CType(0, FieldSlot), String.Empty)
    End Sub

    ''' <summary>
    ''' Reads one field through TBLerCampoTabela(tableName, fieldName, keyValue, False) and writes
    ''' the result into a property of target whose name comes from StringResources. The write uses
    ''' CallByName with CallType.Let, which is late-bound, so a missing property or an incompatible
    ''' value type fails at run time rather than at compile time.
    ''' </summary>
    Private Sub SetTableField(ByVal tableName As String, ByVal fieldName As String, ByVal keyValue As String, ByRef target As Object)


        CallByName(target, StringResources.GetCachedString(1276641543), CallType.Let, AppSession.GetDatabase().TBLerCampoTabela(tableName, fieldName, keyValue, False))
    End Sub


End Class
