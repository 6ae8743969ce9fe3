' Edits one record identified by two keys: a text key typed in QuantityBox and a numeric code in
' CodeBox, plus three one-character fields and notes. A change to either key box raises a timer
' event that calls LoadRecord. LoadRecord first resolves a record id through InstallmentData to
' fill the status picture and details, then reads the row for the key pair into the fields and
' signals StatusFlag. LockButton.Checked is shared state: while it is set, LoadRecord does
' nothing, so search and navigation set it, fill the key boxes, clear it and then reload once.
' Save and delete both pass AccessControl.CheckAccess first and select the row with the same
' code-and-key filter.
Imports NORRARA.Dados
Imports NORRARA.Visual

Partial Public NotInheritable Class RecordEditForm18

#Region " Variaveis com persistencia "

    ''' <summary>
    ''' Set at the end of the first Initialize run so that later calls skip the setup unless Force
    ''' is passed.
    ''' </summary>
    Private FormAlreadyLoaded As Boolean

#End Region

#Region " Eventos "

    Private Sub RecordEditForm18_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is set before Initialize, and Initialize may change the key boxes and the flag.
        Icon = ResourceLoader.LoadIcon(StringResources.Lookup(1276819725), 0)
        AppHost.AppSession.MainWindow.UpdateWindowList(Text, Name, False)

        Initialize()
    End Sub

    Private Sub RecordEditForm18_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow.UpdateWindowList(Text, Name, False)

        ' The window list is updated before disposing, while Text and Name can still be read.
        Me.Dispose()
    End Sub

#End Region

#Region " Rotinas Internas "

    'Foco no codigo principal.
    Public Overloads Sub Initialize(Optional ByVal Force As Boolean = False)
        ' Force makes the whole setup run again even after the form has loaded once.
        If (Force OrElse Not FormAlreadyLoaded) Then

            StatusFlag.Start(New Control() {QuantityBox, CodeBox})

            LockButton.NaoDestacarBloqueado = True

            'Chave.
            QuantityBox.Configura(TiposDados.SeqAlfaNum, Nothing, Nothing, 0, False)
            ' AtivaTimer arms the TextChangedTimer event, whose handler further down reloads the
            ' record; CodeBox's plain TextChanged still refreshes the description on every change.
            QuantityBox.AtivaTimer(500)

            ' Only the code box gets the lookup button and link, so only the code can be searched
            ' from them.
            CodeBox.Configura(TiposDados.Numerico, LookupButton, LookupLink, 0, False)
            CodeBox.AtivaTimer(500)

            'Caracteristicas
            FirstCharBox.Configura(TiposDados.Numerico, Nothing, Nothing, 1, True)
            ' The three characteristic boxes share the same Configura arguments and the same
            ' extra-character resource; SaveButton_Click later accepts each of them only if it is
            ' numeric or matches another resource string after trimming and upper-casing.
            FirstCharBox.CaracterEspecialPermitir = StringResources.Lookup(1277004620)

            SecondCharBox.Configura(TiposDados.Numerico, Nothing, Nothing, 1, True)
            SecondCharBox.CaracterEspecialPermitir = StringResources.Lookup(1277004620)

            ThirdCharBox.Configura(TiposDados.Numerico, Nothing, Nothing, 1, True)
            ThirdCharBox.CaracterEspecialPermitir = StringResources.Lookup(1277004620)

            ' Reuses the New button's routine so the first screen starts with an empty key, focus
            ' set and a gray flag.
            NewButton_Click(Nothing, Nothing)

            FormAlreadyLoaded = True
        End If
    End Sub

    Public Sub OnLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LookupLink.LinkClicked

        ' The code is copied into the other form's Tex_Des only when ShowOrActivateForm returns
        ' True.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.Lookup(1276646232), 0, System.Windows.Forms.DialogResult.None) Then

            AppHost.AppSession.RecordEditorForm5.Tex_Des.Text = CodeBox.Text

        End If

    End Sub

    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        ' Val reads the leading number and ignores the rest, so "12a" looks up 12 and an empty box
        ' looks up 0.
        DescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276645214), StringResources.Lookup(1276671940), StringResources.Lookup(1276644309) & Val(CodeBox.Text), False)
    End Sub

    Private Sub QuantityBox_TextChangedTimer() Handles QuantityBox.TextChangedTimer
        ' Both key boxes lead to the same reload, so a change to either one refreshes the whole
        ' screen.
        LoadRecord()
    End Sub

    Private Sub CodeBox_TextChangedTimer() Handles CodeBox.TextChangedTimer
        LoadRecord()
    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' While the lock is on, any LoadRecord raised as the dialog fills CodeBox and QuantityBox
        ' returns at once; the explicit call after unlocking loads the chosen pair once.
        LockButton.Checked = True
        FormStateHelpers.ShowLookupDialog(StringResources.Lookup(1276646698), New NORRARA.Visual.TextBox() {CodeBox, Nothing, QuantityBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        LockButton.Checked = False
        LoadRecord()
    End Sub

#End Region

#Region " Rotinas AUTOM£¡TICAS do Form "

#Region " LerFichaSQL "

    ''' <summary>
    ''' Runs two queries: a lookup by record id that fills the status picture and DetailsBox, then a
    ''' lookup by code and key that fills the characteristic boxes and notes. Nothing happens while
    ''' LockButton is checked.
    ''' </summary>
    Public Sub LoadRecord()
        Dim rs As Recordset = Nothing
        If Not LockButton.Checked Then
            ' The flag and the form stay disabled until the end of the method, so no input lands
            ' while the queries run.
            StatusFlag.Disabled = True
            Enabled = False
            Dim details As String
            Dim found As Boolean = False
            Dim recordId As Integer
            ' Both keys must be filled and the code must fit in an Integer; otherwise found stays
            ' False and the not-found text is shown.
            If QuantityBox.Text <> String.Empty AndAlso CodeBox.Text <> String.Empty AndAlso Val(CodeBox.Text) <= Integer.MaxValue AndAlso Val(CodeBox.Text) >= Integer.MinValue Then
                ' A code above 2147483647, which a 10-digit CodeBox can hold, skips this lookup
                ' because CInt cannot convert it.
                recordId = InstallmentData.SelectRecordId(String.Empty, True, QuantityBox.Text, CInt(Val(CodeBox.Text)))
                ' TBExecutaSql fills rs and returns a count, and any count above zero counts as
                ' found.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1277004629) & recordId, rs, String.Empty, True, String.Empty, False) > 0 Then
                    found = True
                    ' Approved only when the looked-up value reads as exactly 1; an empty value
                    ' gives Val 0 and counts as not approved.
                    Dim approved As Boolean = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1277003910), StringResources.Lookup(1276765666), StringResources.Lookup(1276648071) & rs.Value(StringResources.Lookup(1276644508)) & StringResources.Lookup(1276645316), False)) = 1
                    ' Falls back to a resource text when the field is empty, so the details always
                    ' start with a line.
                    details = If(rs.Value(StringResources.Lookup(1277003928)) = String.Empty, StringResources.Lookup(1276641573), rs.Value(StringResources.Lookup(1277003928))) & StringResources.Lookup(1276644135)
                    If Not StatusPicture.Visible Then
                        StatusPicture.Visible = True
                    End If
                    If approved Then
                        ' The image is replaced only when none is set or Equals reports a
                        ' different image.
                        If StatusPicture.Image Is Nothing OrElse Not StatusPicture.Image.Equals(ResourceLoader.LoadImage(StringResources.Lookup(1276646811), 0)) Then
                            StatusPicture.Image = ResourceLoader.LoadImage(StringResources.Lookup(1276646811), 0)
                        End If
                        _toolTip.SetToolTip(StatusPicture, StringResources.Lookup(1277004013))
                        ' The approved branch adds two field lines and a closing text; the other
                        ' branch adds one field line.
                        details &= StringResources.Lookup(1277003808) & rs.Value(StringResources.Lookup(1277003830)) & StringResources.Lookup(1276644135)
                        details &= StringResources.Lookup(1277003786) & rs.Value(StringResources.Lookup(1277003801)) & StringResources.Lookup(1276644135)
                        details &= StringResources.Lookup(1277003886)
                    Else
                        If StatusPicture.Image Is Nothing OrElse Not StatusPicture.Image.Equals(ResourceLoader.LoadImage(StringResources.Lookup(1276646869), 0)) Then
                            StatusPicture.Image = ResourceLoader.LoadImage(StringResources.Lookup(1276646869), 0)
                        End If
                        _toolTip.SetToolTip(StatusPicture, StringResources.Lookup(1277004166))
                        details &= StringResources.Lookup(1277004284) & rs.Value(StringResources.Lookup(1277004238)) & StringResources.Lookup(1276644135)
                    End If
                    DetailsBox.Text = details
                End If
                rs = Nothing
            End If
            ' Clears the details and hides the picture, which also covers the case where the key
            ' check above failed.
            If Not found Then
                DetailsBox.Text = StringResources.Lookup(1277004245)
                StatusPicture.Visible = False
            End If
            rs = Nothing
            ' This query runs whether or not the id lookup ran, so with an empty or unknown key it
            ' simply finds no row and clears the fields.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1277004139) & Val(CodeBox.Text) & StringResources.Lookup(1277007523) & QuantityBox.Text.Replace("'", "''") & StringResources.Lookup(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                FirstCharBox.Text = CStr(rs.Value(StringResources.Lookup(1277004749)))
                ThirdCharBox.Text = CStr(rs.Value(StringResources.Lookup(1277004596)))
                SecondCharBox.Text = CStr(rs.Value(StringResources.Lookup(1277004578)))
                NotesBox.Text = CStr(rs.Value(StringResources.Lookup(1276644289)))
                ' Green means a row exists for this code and key; red means the fields below were
                ' cleared.
                StatusFlag.Signal(InfoFlag.Flags.Green)
            Else
                NotesBox.Text = String.Empty
                FirstCharBox.Text = String.Empty
                ThirdCharBox.Text = String.Empty
                SecondCharBox.Text = String.Empty
                StatusFlag.Signal(InfoFlag.Flags.Red)
            End If
            Enabled = True
            ' Brought to front only when visible, so a reload on a hidden form does not raise it.
            If Visible Then
                BringToFront()
            End If
            rs = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub

#End Region
#Region " Movimentar "

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If AccessControl.CheckAccess(StringResources.Lookup(1276646698), StringResources.Lookup(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Enabled = False
            Dim deleted As Boolean
            ' Filters by code and key, doubling single quotes in the key before it is placed into
            ' the filter text.
            deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.Lookup(1276770934), StringResources.Lookup(1277005198) & Val(CodeBox.Text) & StringResources.Lookup(1277005214) & QuantityBox.Text.Replace("'", "''") & StringResources.Lookup(1276645316), True, True, False, StringResources.Lookup(1276647978), String.Empty, String.Empty)
            Enabled = True
            ' A deleted row leaves nothing on screen, so the flag turns red; on failure a gray
            ' flag stays gray and any other flag becomes green.
            StatusFlag.Signal(If(deleted, InfoFlag.Flags.Red, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Green)))
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.Lookup(1276646698), StringResources.Lookup(1276644140), DialogMode.Save, True, String.Empty, False) Then
            Dim saved As Boolean
            ' Checks run in order, and the first failure shows a message, focuses the offending
            ' box where there is one, and returns without saving.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.Lookup(1277005303)}, New NORRARA.Visual.TextBox() {QuantityBox}, True) Then
                ' The code must already exist in the referenced table, checked by its Val value.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.Lookup(1276671940), StringResources.Lookup(1277005263) & Val(CodeBox.Text), True, StringResources.Lookup(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.Lookup(1277005273), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                    Return
                End If
                ' As in LoadRecord, codes outside the Integer range cannot resolve to a record id.
                If Val(CodeBox.Text) > Integer.MaxValue OrElse Val(CodeBox.Text) < Integer.MinValue OrElse InstallmentData.SelectRecordId(String.Empty, True, QuantityBox.Text, CInt(Val(CodeBox.Text))) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.Lookup(1277005117), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(QuantityBox, True, True)
                    Return
                End If
                ' Example: " x " trims and upper-cases to "X" and passes only if it equals the
                ' resource text, while " 7 " passes as numeric.
                If FirstCharBox.Text.Trim().ToUpper() <> StringResources.Lookup(1277005145) AndAlso Not IsNumeric(FirstCharBox.Text.Trim()) Then
                    NORRARA.Geral.MsgBox(StringResources.Lookup(1277004449), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(FirstCharBox, True, True)
                    Return
                End If
                If SecondCharBox.Text.Trim().ToUpper() <> StringResources.Lookup(1277005145) AndAlso Not IsNumeric(SecondCharBox.Text.Trim()) Then
                    NORRARA.Geral.MsgBox(StringResources.Lookup(1277004541), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(SecondCharBox, True, True)
                    Return
                End If
                If ThirdCharBox.Text.Trim().ToUpper() <> StringResources.Lookup(1277005145) AndAlso Not IsNumeric(ThirdCharBox.Text.Trim()) Then
                    NORRARA.Geral.MsgBox(StringResources.Lookup(1277004385), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ThirdCharBox, True, True)
                    Return
                End If
                ' A checked lock means the boxes are being filled by search or navigation, so the
                ' save is refused.
                If LockButton.Checked Then
                    NORRARA.Geral.MsgBox(StringResources.Lookup(1277004678), MsgBoxStyle.Exclamation, String.Empty)
                    Return
                End If
                Enabled = False
                ' Field names and values are positional: key, code, notes, then the three
                ' characteristics, which are stored trimmed and upper-cased.
                saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.Lookup(1276770934),
                    New String() {StringResources.Lookup(1277004799), StringResources.Lookup(1276685264), StringResources.Lookup(1276644303), StringResources.Lookup(1277004749), StringResources.Lookup(1277004578), StringResources.Lookup(1277004596)},
                    New Object() {QuantityBox.Text, Val(CodeBox.Text), NotesBox.Text, FirstCharBox.Text.Trim().ToUpper(), SecondCharBox.Text.Trim().ToUpper(), ThirdCharBox.Text.Trim().ToUpper()},
                    StringResources.Lookup(1277005198) & Val(CodeBox.Text) & StringResources.Lookup(1277005214) & QuantityBox.Text.Replace("'", "''") & StringResources.Lookup(1276645316),
                    True, True, StringResources.Lookup(1276648086), StringResources.Lookup(1276648177), True, False, False, String.Empty, String.Empty)
                Enabled = True
                ' Green on success; on failure a gray flag stays gray and any other flag becomes
                ' red.
                StatusFlag.Signal(If(saved, InfoFlag.Flags.Green, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Red)))
            End If
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Movimentar(TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Movimentar(TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Movimentar(TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Movimentar(TiposMov.Ultimo)
    End Sub

#Region " Rotinas Internas "

    ''' <summary>
    ''' Locks, lets TBMovimenta write the neighbouring code and key into the boxes, unlocks, and
    ''' then reloads once.
    ''' </summary>
    Private Sub Movimentar(ByVal tipo As TiposMov)
        LockButton.Checked = True
        ' The filter is built from the current key and code; the field list and the box array pair
        ' by position, so the first field goes to CodeBox and the second to QuantityBox.
        AppSession.GetDatabase().TBMovimenta(StringResources.Lookup(1276770934), StringResources.Lookup(1277004555) & QuantityBox.Text.Replace("'", "''") & StringResources.Lookup(1277004575) & Val(CodeBox.Text), New String() {StringResources.Lookup(1276685264), StringResources.Lookup(1277004799)}, New NORRARA.Visual.TextBox() {CodeBox, QuantityBox}, tipo, StringResources.Lookup(1277004657), False, String.Empty)
        LockButton.Checked = False
        LoadRecord()
    End Sub

#End Region
#End Region

#Region " LimparTela "

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Only the key is cleared and the code is kept, so focus goes to the code box only when it
        ' is already empty.
        QuantityBox.Text = String.Empty
        If CodeBox.Text = String.Empty Then
            NORRARA.Visual.Forms.Foco(CodeBox, True, True)
        Else
            NORRARA.Visual.Forms.Foco(QuantityBox, True, True)
        End If
        StatusFlag.Signal(InfoFlag.Flags.Gray)
    End Sub

#End Region
#Region " Pesquisar "

    Private Sub LookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LookupButton.Click
        ' Writing the chosen code into CodeBox raises its change events, which refresh the
        ' description and reload the record.
        FormStateHelpers.ShowLookupDialog(StringResources.Lookup(1276646232), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

#End Region
#End Region

End Class
