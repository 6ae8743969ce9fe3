''' <summary>
''' Edits rows of the TSaldos table, keyed by the Conta and Ano columns, which the form takes from
''' YearBox and MonthBox. Changing either key reloads the matching row into AmountBox and NotesBox
''' and updates StatusFlag. Save and Delete first check access, then act on the row that matches the
''' same key filter, and report the result through StatusFlag. The navigation and search buttons
''' fill the two key controls. Initialize runs once per instance unless forced: it builds the month
''' list, configures the boxes and starts a new entry.
''' </summary>
Public NotInheritable Class EntryForm2

  Private Sub EntryForm2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    'Prepara os componentes da janela
    Me.Icon = ResourceLoader.LoadIcon("ccb", 0)
    AppHost.AppSession.MainWindow().SetOpen(Me.Text, Me.Name, False)
    'Inicializações
    Me.Initialize()
  End Sub
  Private Sub EntryForm2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    AppHost.AppSession.MainWindow().SetOpen(Me.Text, Me.Name, False)
    'Libera da memória os recursos desta janela
    MyBase.Dispose()
  End Sub

  ''' <summary>
  ''' Reloads the row for the current keys unless LockButton is checked. Val reads only the leading
  ''' number, so empty text gives 0, and a month item such as "3-março" gives 3, which becomes the
  ''' Ano value in the filter.
  ''' </summary>
  Private Sub YearBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YearBox.TextChanged
    Dim Rst As NORRARA.Dados.Recordset = Nothing
    If Not LockButton.Checked Then
      'Desabilita StatusFlag que seria enviado pelas mudanças abaixo
      StatusFlag.Disabled = True
      With AppSession.GetDatabase()
        Dim sSql As String = _
          "SELECT * FROM TSaldos WHERE " & _
          "Conta=" & Val(YearBox.Text) & _
          " AND Ano=" & Val(MonthBox.Text)
        'Localiza conta
        If (.TBExecutaSql(sSql, Rst, String.Empty, True, String.Empty, False) > 0) Then
          ' When a row is found, its NomeConta value is cut with CortaAte and formatted to two
          ' decimals for AmountBox.
          AmountBox.Text = ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.CortaAte(Rst.Value("NomeConta"))), String.Empty)
          NotesBox.Text = Rst.Value("Obs")
          StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Ok)
        Else
          ' When no row is found, AmountBox gets a formatted cached string, the notes are cleared
          ' and the flag shows Refused.
          AmountBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
          NotesBox.Text = String.Empty
          StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Refused)
        End If
        Rst = Nothing
      End With
      'Reabilita StatusFlag
      StatusFlag.Disabled = False
    End If
  End Sub

  Private Sub MonthBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonthBox.SelectedIndexChanged
    ' A month change runs the same lookup, so changes to either key go through one path.
    YearBox_TextChanged(YearBox, New System.EventArgs)
  End Sub

  Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
    If AccessControl.CheckAccess("TSaldos", StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
      ' The form is disabled during the database call and enabled again afterwards.
      Me.Enabled = False
      With AppSession.GetDatabase()
        Dim bOK As Boolean = _
          .TBApagaRegistro( _
            "TSaldos", _
            "Conta=" & Val(YearBox.Text) & _
            " AND Ano=" & Val(MonthBox.Text), _
            True, True, False, "conta", String.Empty, String.Empty)
        Me.Enabled = True
        ' If TBApagaRegistro returns True, the flag shows Refused. Otherwise it shows Gray if it
        ' was already gray, else Ok.
        StatusFlag.Signal(If(bOK, NORRARA.Visual.InfoFlag.Flags.Refused, _
          If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Ok)))
      End With
    End If
  End Sub
  Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
    If AccessControl.CheckAccess("TSaldos", StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
      ' Requires YearBox to be filled, and reports it under the name "txtNumConta".
      If FormStateHelpers.ValidateRequiredFields(New String() {"txtNumConta"}, New NORRARA.Visual.TextBox() {YearBox}, True) Then
        ' Rejects an empty, zero or negative first key.
        If Val(YearBox.Text) <= 0 Then
          NORRARA.Geral.MsgBox("O ano deve estar preenchido corretamente!", MsgBoxStyle.Exclamation, String.Empty)
          NORRARA.Visual.Forms.Foco(YearBox, True, True)
        ElseIf NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(AmountBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao) <= 0 Then
          NORRARA.Geral.MsgBox("O saldo da conta deve estar preenchido corretamente" & _
            "!", MsgBoxStyle.Exclamation, String.Empty)
          NORRARA.Visual.Forms.Foco(AmountBox, True, True)
        Else
          Me.Enabled = False
          With AppSession.GetDatabase()
            ' Writes the four columns for the row that matches the same Conta/Ano filter used in
            ' the lookup.
            Dim bOK As Boolean = _
             .TBGravaRegistro("TSaldos", _
              New String() {"Conta", "Ano", "NomeConta", "Obs"}, _
              New Object() {Val(YearBox.Text), Val(MonthBox.Text), _
                ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(AmountBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), NotesBox.Text}, _
              "Conta=" & Val(YearBox.Text) & _
               " AND Ano=" & Val(MonthBox.Text), True, True, _
               "€TSaldos", "Conta", True, False, False, String.Empty, String.Empty)
            Me.Enabled = True
            ' On success the flag shows Ok. On failure it stays Gray if it was gray, else shows
            ' Refused.
            StatusFlag.Signal(If(bOK, NORRARA.Visual.InfoFlag.Flags.Ok, _
              If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Refused)))
          End With
        End If
      End If
    End If
  End Sub
  Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
    Navigate(NORRARA.Dados.TiposMov.Primeiro)
  End Sub
  Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
    Navigate(NORRARA.Dados.TiposMov.Anterior)
  End Sub
  Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
    Navigate(NORRARA.Dados.TiposMov.Próximo)
  End Sub
  Private Sub LastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
    Navigate(NORRARA.Dados.TiposMov.Último)
  End Sub
  ''' <summary>
  ''' Passes the current key filter and the two key controls to TBMovimenta together with the
  ''' direction. If the call changes YearBox.Text, the TextChanged handler reloads the row.
  ''' </summary>
  Private Sub Navigate(ByVal Where As NORRARA.Dados.TiposMov)
    With AppSession.GetDatabase()
      .TBMovimenta( _
        "TSaldos", _
        "Conta=" & Val(YearBox.Text) & " AND Ano=" & Val(MonthBox.Text), _
        New String() {"Conta", "Ano"}, _
        New Object() {YearBox, MonthBox}, Where, String.Empty, False, String.Empty)
    End With
  End Sub
  Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
    ' A new entry defaults to next year and the current month. Month(Today) - 1 maps months 1 to
    ' 12 onto indexes 0 to 11, so March selects index 2.
    YearBox.Text = CStr(Year(Today) + 1)
    MonthBox.SelectedIndex = Month(Today) - 1
    ' The lookup is called explicitly because setting SelectedIndex raises no event when the index
    ' does not change.
    MonthBox_SelectedIndexChanged(MonthBox, New System.EventArgs)
    NORRARA.Visual.Forms.Foco(MonthBox, True, True)
    ' Gray is set last, replacing the Ok or Refused left by the lookup.
    StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gray)
  End Sub
  Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
    ' The lookup dialog fills the two key controls.
    FormStateHelpers.ShowLookupDialog("TSaldos", New Object() {YearBox, MonthBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
  End Sub

  Public Sub Initialize(Optional ByVal Force As Boolean = False)
    ' A Static local keeps its value between calls on this instance, so the setup runs once unless
    ' Force is True.
    Static fInit As Boolean
    If Force OrElse Not fInit Then
      ' StatusFlag is started on the two key controls.
      StatusFlag.Start(New Control() {YearBox, MonthBox})

      MonthBox.Enabled = False
      MonthBox.Items.Clear()
      Dim Mth As Short
      For Mth = 1 To 12
        ' Each item starts with the month number, so Val(MonthBox.Text) returns 1 to 12.
        MonthBox.Items.Add(CStr(Mth) & "-" & MonthName(Mth))
      Next Mth
      MonthBox.SelectedIndex = 0
      MonthBox.Enabled = True

      ' YearBox takes integers and is linked to SearchButton; AmountBox takes decimals.
      YearBox.Configura(NORRARA.Visual.TiposDados.NumInteiro, Me.SearchButton, Nothing, 0, False)
      AmountBox.Configura(NORRARA.Visual.TiposDados.NumDecimal, Nothing, Nothing, 0, False)

      ' Opens on a new entry. fInit is set only after this call.
      NewButton_Click(Nothing, Nothing)
      fInit = True
    End If
  End Sub

End Class
