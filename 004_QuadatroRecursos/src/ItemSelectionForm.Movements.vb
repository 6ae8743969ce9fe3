' Runs the item selection form's movements, lookups and startup. The four movement buttons all
' lead to RegisterMovement. It builds a filter from three text boxes and hands those boxes and
' their field names to the database movement call. It then reloads the record with LoadRecord.
' Form load runs Initialize, which sets up the grids, combos and inputs, may seed one box from a
' query, and ends by asking OnNewCodeClick for a fresh code. IsInitialized is held True while the
' code writes to fields, and IsBusy lets Initialize run its full setup only once unless forced.
Imports NORRARA
Imports NORRARA.Visual

Partial NotInheritable Class ItemSelectionForm
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Set True only as the last step of Initialize. From then on Initialize returns at once unless
  ''' it is called with force = True. Nothing in this file sets it back to False.
  ''' </summary>
  Private IsBusy As Boolean


  ''' <summary>
  ''' The four movement handlers differ only in the movement type they pass to RegisterMovement:
  ''' entry, exit, transfer sent and transfer received, in button order 0 to 3.
  ''' </summary>
  Private Sub OnMovement0Click(sender As Object, e As EventArgs)
    RegisterMovement(Dados.TiposMov.MovEntrada)
  End Sub

  Private Sub OnMovement1Click(sender As Object, e As EventArgs)
    RegisterMovement(Dados.TiposMov.MovSaida)
  End Sub

  Private Sub OnMovement2Click(sender As Object, e As EventArgs)
    RegisterMovement(Dados.TiposMov.MovTrfEnv)
  End Sub

  Private Sub OnMovement3Click(sender As Object, e As EventArgs)
    RegisterMovement(Dados.TiposMov.MovTrfRec)
  End Sub


  ''' <summary>
  ''' Builds a filter from VisualTextBox04, VisualTextBox05 and VisualTextBox01 and passes it, with
  ''' those boxes and their field names, to TBMovimenta for the given movement type. It then reloads
  ''' the form from the current box values.
  ''' </summary>
  Private Sub RegisterMovement(ByVal movementType As Dados.TiposMov)

    Dim database As Dados.BaseDadosX
    Dim tableName As String
    Dim whereClause As String
    Dim fieldNames As String()
    Dim textBoxes As Object

    ' IsInitialized stays True through the whole database call and is cleared before LoadRecord,
    ' so the reload runs with the flag down.
    IsInitialized = True

    database = AppSession.GetDatabase()
    tableName = StringResources.GetCachedString(1276743249)

    ' The filter joins three values. The first is VisualTextBox04's text, with each single quote
    ' doubled so it fits inside a quoted SQL literal. The others are the numeric values of
    ' VisualTextBox05 and VisualTextBox01. Val reads leading digits and gives 0 for blank or
    ' non-numeric text, so "12abc" becomes "12" and an empty box becomes "0".
    whereClause = StringResources.GetCachedString(1277157395) +
         Replace(VisualTextBox04.Text, "'", "''") +
         StringResources.GetCachedString(1277097338) +
         CType(Val(VisualTextBox05.Text), String) +
         StringResources.GetCachedString(1277052218) +
         CType(Val(VisualTextBox01.Text), String)

    ' The field names pair by position with the boxes on the next line: the first with
    ' VisualTextBox04, the second with VisualTextBox01, the third with VisualTextBox05. The third
    ' name is the same field that OnNewCodeClick asks TBNovoCodigo to generate, on the same table
    ' resource.
    fieldNames = {StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276647699)}
    textBoxes = New Visual.TextBox() {VisualTextBox04, VisualTextBox01, VisualTextBox05}

    ' The last argument is empty when VisualTextBox04 is blank or holds only spaces. Otherwise it
    ' wraps the escaped text in the same prefix resource that starts the filter built in
    ' OnNewCodeClick.
    database.TBMovimenta(tableName, whereClause, fieldNames, textBoxes, movementType, StringResources.GetCachedString(1277157478), False,
                   If(Trim(VisualTextBox04.Text) = String.Empty,
                      String.Empty,
                      StringResources.GetCachedString(1276870961) + Replace(VisualTextBox04.Text, "'", "''") + StringResources.GetCachedString(1276645316)))

    IsInitialized = False

    ' Runs after every movement call returns, so the form shows the record for the key boxes as
    ' they now stand.
    LoadRecord()

  End Sub


  ''' <summary>
  ''' Public so Initialize can call it directly with Nothing arguments. The generator is filtered by
  ''' the escaped VisualTextBox04 text and the numeric value of VisualTextBox01, and its result
  ''' overwrites whatever VisualTextBox05 held.
  ''' </summary>
  Public Sub OnNewCodeClick(sender As System.Object, e As System.EventArgs)

    Dim codeBox As Visual.TextBox
    Dim database As Dados.BaseDadosX


    codeBox = VisualTextBox05
    database = AppSession.GetDatabase()

    codeBox.Text = database.TBNovoCodigo(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276647699),
                              StringResources.GetCachedString(1276870961) + Replace(VisualTextBox04.Text, "'", "''") + StringResources.GetCachedString(1276645067) + CType(Val(VisualTextBox01.Text), String),
                              False, True, False, String.Empty, String.Empty)

    ' Focus goes to VisualTextBox01 when its value reads as 0, which covers blank or non-numeric
    ' text, since the filter above used that value. Otherwise focus goes to the new code in
    ' VisualTextBox05.
    If Val(VisualTextBox01.Text) = 0 Then
      Visual.Forms.Foco(VisualTextBox01, True, True)
    Else
      Visual.Forms.Foco(VisualTextBox05, True, True)
    End If

    ' Signalled after every generation, including the one Initialize triggers as its last setup
    ' step.
    StatusFlag.Signal(InfoFlag.Flags.NovoCodigo)

  End Sub


  ''' <summary>
  ''' One dialog fills VisualTextBox03 and VisualTextBox02 together. Initialize also gives these two
  ''' boxes the same lookup button and link label.
  ''' </summary>
  Private Sub OnLookupPairClick(sender As System.Object, e As System.EventArgs)

    Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646599), New Visual.TextBox() {VisualTextBox03, VisualTextBox02}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Normal, String.Empty)

  End Sub


  ''' <summary>
  ''' Fills VisualTextBox04, the box whose escaped text feeds the filters in RegisterMovement and
  ''' OnNewCodeClick.
  ''' </summary>
  Private Sub OnLookupFirstClick(sender As Object, e As EventArgs)

    FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646650), VisualTextBox04, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Normal, String.Empty)

  End Sub


  ''' <summary>
  ''' Fills VisualTextBox01, whose numeric value goes into both filters and decides where
  ''' OnNewCodeClick puts focus.
  ''' </summary>
  Private Sub OnLookupSecondClick(sender As Object, e As EventArgs)

    Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), VisualTextBox01, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Normal, String.Empty)

  End Sub


  ''' <summary>
  ''' The dialog writes into three empty ItemText holders. Their order in the array is not the order
  ''' of the boxes they feed below.
  ''' </summary>
  Private Sub OnPickItemClick(sender As Object, e As EventArgs)

    Dim firstItem As Visual.ItemText
    Dim secondItem As Visual.ItemText
    Dim thirdItem As Visual.ItemText

    IsInitialized = True

    firstItem = New Visual.ItemText(String.Empty, String.Empty, String.Empty)
    secondItem = New Visual.ItemText(String.Empty, String.Empty, String.Empty)
    thirdItem = New Visual.ItemText(String.Empty, String.Empty, String.Empty)

    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646449), New Visual.ItemText() {firstItem, secondItem, thirdItem}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Normal, String.Empty) Then

      ' Second item goes to VisualTextBox04, third to VisualTextBox01 and first to
      ' VisualTextBox05. These are the same three key boxes that RegisterMovement sends to the
      ' database.
      VisualTextBox04.Text = secondItem.Text
      VisualTextBox01.Text = thirdItem.Text
      VisualTextBox05.Text = firstItem.Text

      ' Cleared before LoadRecord, as in RegisterMovement, so the reload runs with the flag down.
      IsInitialized = False

      LoadRecord()

    Else

      ' On cancel the boxes stay as they were and no reload happens, but the flag is still cleared
      ' so it never stays raised after this handler.
      IsInitialized = False

    End If

    firstItem = Nothing
    secondItem = Nothing
    thirdItem = Nothing

  End Sub


  ''' <summary>
  ''' Fills VisualTextBox08, which Initialize sets up as an integer input with its own lookup button
  ''' and link label.
  ''' </summary>
  Private Sub OnLookupThirdClick(sender As System.Object, e As System.EventArgs)


    Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645901), VisualTextBox08, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Normal, String.Empty)

  End Sub


  ''' <summary>
  ''' Loads the form icon and one image shared by both picture boxes, and registers the window with
  ''' the main window tracker. It then runs Initialize without force, so setup proceeds only while
  ''' IsBusy is still False.
  ''' </summary>
  Private Sub OnFormLoad(sender As Object, e As EventArgs) _
  Handles MyBase.Load

    Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
    IconPicture1.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)
    IconPicture2.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)

    AppHost.AppSession.MainWindow.Track(Text, Name, False)

    Call Initialize()

    ' When the accounting feature is off, the accounting input is hidden and also emptied, so no
    ' hidden value stays in it.
    If AccountingRules.IsFeatureEnabled2 Then

      AccountingLink.Visible = True
      AccountingInput.Visible = True
      AccountingLookupButton.Visible = True
      AccountingLabel.Visible = True

    Else

      AccountingLink.Visible = False
      AccountingInput.Visible = False
      AccountingInput.Text = String.Empty
      AccountingLookupButton.Visible = False
      AccountingLabel.Visible = False

    End If

  End Sub


  ''' <summary>
  ''' Calls Track with the same arguments OnFormLoad used, then disposes the form once it has
  ''' closed.
  ''' </summary>
  Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
  Handles Me.FormClosed

    AppHost.AppSession.MainWindow.Track(Text, Name, False)

    Dispose()
  End Sub


  ''' <summary>
  ''' Sets up every grid, combo and input on the form. It may seed VisualTextBox04 from a query,
  ''' then generates a starting code. Apart from the IsBusy guard, it does not check whether setup
  ''' already ran, so a forced call adds grid menus and columns again on top of the existing ones.
  ''' </summary>
  Public Sub Initialize(Optional ByVal force As Boolean = False)

    Dim records As Dados.Recordset
    Dim allowEdit As Boolean
    Dim index As Integer
    Dim database As Dados.BaseDadosX
    Dim sql As String
    Dim errorText As String

    ' After the first full run sets IsBusy, later calls stop here unless force is True.
    If Not force AndAlso IsBusy Then Return

    IsInitialized = True

    ' Starts the status flag on VisualTextBox01, VisualTextBox04 and VisualTextBox05, the three
    ' key boxes that RegisterMovement and OnNewCodeClick read.
    Call StatusFlag.Start(VisualTextBox01, VisualTextBox04, VisualTextBox05)

    Call PrintButton.PermiteImprimir(True)
    Call PrintPreviewButton.PermiteImprimir(True)

    Call Visual.Forms.MontaListaColecao(SourceTableCombo, AccountingRules.GetSourceTables, False, StringResources.GetCachedString(1276644933))

    records = Nothing

    ' Each grid is marked not ready while its menus and columns are added and ready afterwards.
    ' OnGridChanged ignores changes while Grid01 is not ready.
    ResultGrid.IsReady = False
    ResultGrid.AllowMenus = True
    ResultGrid.AddMenu(StringResources.GetCachedString(1277157442), StringResources.GetCachedString(1277157797), String.Empty)
    ResultGrid.SetCol(StringResources.GetCachedString(1277127010), StringResources.GetCachedString(1276833962), Visual.TiposDados.Data, False, 0, False, Nothing, False)
    ResultGrid.SetCol(StringResources.GetCachedString(1277127026), StringResources.GetCachedString(1277050649), Visual.TiposDados.Inteiro, False, 0, False, Nothing, False)
    ResultGrid.SetCol(StringResources.GetCachedString(1277002101), StringResources.GetCachedString(1276827914), Visual.TiposDados.Numero, False, 0, False, Nothing, False)
    ResultGrid.SetCol(StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    ResultGrid.SetCol(StringResources.GetCachedString(1277126978), String.Empty, Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    ResultGrid.AllowInsertRemoveRows = False
    ResultGrid.IsReady = True

    AuxGrid.IsReady = False
    AuxGrid.AllowMenus = True
    AuxGrid.AddMenuSep()
    AuxGrid.AddMenu(StringResources.GetCachedString(1277157819), StringResources.GetCachedString(1277157786), String.Empty)
    AuxGrid.AddMenu(StringResources.GetCachedString(1277157865), StringResources.GetCachedString(1277157836), String.Empty)
    ' New String("@"c, 20) gives a run of twenty "@" characters, placed before a shared suffix
    ' resource in this column's second argument. Later columns use runs of 44, 60 and 40.
    AuxGrid.SetCol(StringResources.GetCachedString(1277157664), New String("@"c, 20) + StringResources.GetCachedString(1276641638), Visual.TiposDados.Texto, False, 0, False, Nothing, False)
    AuxGrid.SetCol(StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276844944), Visual.TiposDados.Texto, False, 0, False, Nothing, False)
    AuxGrid.SetCol(StringResources.GetCachedString(1276823479), StringResources.GetCachedString(1276858993), Visual.TiposDados.Inteiro, False, 0, False, Nothing, False)
    AuxGrid.SetCol(StringResources.GetCachedString(1277157688), New String("@"c, 44) + StringResources.GetCachedString(1276641638), Visual.TiposDados.Texto, False, 0, True, Nothing, False)
    AuxGrid.AllowInsertRemoveRows = True
    AuxGrid.IsReady = True

    ' allowEdit is fixed True here, so every column that passes Not allowEdit gets False for that
    ' argument.
    allowEdit = True

    Grid01.IsReady = False
    Grid01.AllowMoveRows = True
    Grid01.AllowMenus = True
    Grid01.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
    Grid01.AddMenu(StringResources.GetCachedString(1277130368), StringResources.GetCachedString(1276646001), String.Empty)
    Grid01.AddMenu(StringResources.GetCachedString(1277157641), StringResources.GetCachedString(1276656103), String.Empty)
    Grid01.AddMenu(StringResources.GetCachedString(1277130483), StringResources.GetCachedString(1276673354), String.Empty)
    Grid01.AddMenu(StringResources.GetCachedString(1277130459), StringResources.GetCachedString(1276646352), String.Empty)
    Grid01.AddMenu(StringResources.GetCachedString(1277157740), StringResources.GetCachedString(1277157716), String.Empty)
    Grid01.AddMenu(StringResources.GetCachedString(1277130300), StringResources.GetCachedString(1276646599), String.Empty)
    Grid01.AddColButton(Visual.FlexGrid.ButtonColType.Padrao, String.Empty, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.MiddleCenter)
    Grid01.SetCol(StringResources.GetCachedString(1276644508), String.Empty, Visual.TiposDados.Geral, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1276847158), StringResources.GetCachedString(1276834912), Visual.TiposDados.Maiusculas, False, 0, True, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277130340), New String("@"c, 60) + StringResources.GetCachedString(1276641638), Visual.TiposDados.Geral, False, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1276648922), New String("@"c, 40) + StringResources.GetCachedString(1276641638), Visual.TiposDados.Geral, False, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), Visual.TiposDados.Maiusculas, False, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) + ReportHelper.BuildPaddedUnitText(False, True), Visual.TiposDados.Numero, False, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277130315), StringResources.GetCachedString(1277018343) + ReportHelper.BuildPaddedQuantityText(False, True), Visual.TiposDados.Numero, False, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277103812), StringResources.GetCachedString(1277018343) + ReportHelper.BuildRuleText(True), Visual.TiposDados.Numero, False, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277130644), StringResources.GetCachedString(1276680976), Visual.TiposDados.Texto, False, 0, True, Nothing, False)
    ' StrDup repeats a string resource twenty times, unlike the single-character "@" runs used for
    ' the other text columns.
    Grid01.SetCol(StringResources.GetCachedString(1276832220), StrDup(20, StringResources.GetCachedString(1276676439)) + StringResources.GetCachedString(1276641638), Visual.TiposDados.Geral, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277161132), String.Empty, Visual.TiposDados.Geral, True, 0, True, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277130739), StringResources.GetCachedString(1277035333), Visual.TiposDados.Maiusculas, True, 0, False, Nothing, False)
    ' A combo column whose options come from a list of 21 string resources. The combo column
    ' further down takes a list of 14.
    Grid01.SetCol(StringResources.GetCachedString(1277129323), String.Empty, Visual.TiposDados.Combo, True, 0, False, {StringResources.GetCachedString(1277130745), StringResources.GetCachedString(1277130716), StringResources.GetCachedString(1277130515), StringResources.GetCachedString(1277130617), StringResources.GetCachedString(1277129918), StringResources.GetCachedString(1277129868), StringResources.GetCachedString(1277129957), StringResources.GetCachedString(1277129922), StringResources.GetCachedString(1276843467), StringResources.GetCachedString(1277129945), StringResources.GetCachedString(1277129757), StringResources.GetCachedString(1277129843), StringResources.GetCachedString(1277130148), StringResources.GetCachedString(1277130137), StringResources.GetCachedString(1277130202), StringResources.GetCachedString(1277130004), StringResources.GetCachedString(1277130070), StringResources.GetCachedString(1277129365), StringResources.GetCachedString(1277129450), StringResources.GetCachedString(1277129429), StringResources.GetCachedString(1277129237)}, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129339), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1276894225), StringResources.GetCachedString(1276827914), Visual.TiposDados.Numero, Not allowEdit, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129293), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129633), String.Empty, Visual.TiposDados.Hora, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129655), StringResources.GetCachedString(1276827914), Visual.TiposDados.Numero, Not allowEdit, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129615), StringResources.GetCachedString(1276827914), Visual.TiposDados.Numero, Not allowEdit, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1276894261), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129698), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129723), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129528), String.Empty, Visual.TiposDados.Combo, True, 0, False, {StringResources.GetCachedString(1277088425), StringResources.GetCachedString(1277088411), StringResources.GetCachedString(1277088458), StringResources.GetCachedString(1277088288), StringResources.GetCachedString(1277129507), StringResources.GetCachedString(1277088286), StringResources.GetCachedString(1277088383), StringResources.GetCachedString(1277088346), StringResources.GetCachedString(1277088689), StringResources.GetCachedString(1277088738), StringResources.GetCachedString(1277088762), StringResources.GetCachedString(1277088725), StringResources.GetCachedString(1277088556), StringResources.GetCachedString(1277088527)}, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129483), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1276842590), String.Empty, Visual.TiposDados.Hora, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1276854123), StringResources.GetCachedString(1276827914), Visual.TiposDados.Numero, Not allowEdit, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1276848577), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129500), String.Empty, Visual.TiposDados.Hora, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129587), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277129556), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277128874), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277128895), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277131784), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.SetCol(StringResources.GetCachedString(1277131872), StringResources.GetCachedString(1277018343) + ReportHelper.BuildDelimiterText(True), Visual.TiposDados.Numero, True, 0, False, Nothing, False)
    Grid01.AllowInsertRemoveRows = True
    Grid01.IsReady = True

    ' The combo is disabled while it is refilled with six entries and its first entry is selected.
    ' RefreshIfVisible is then called directly with empty EventArgs so it runs once for the
    ' default choice.
    StatusCombo.Enabled = False
    StatusCombo.Items.Clear()
    StatusCombo.Items.Add(StringResources.GetCachedString(1277088897))
    StatusCombo.Items.Add(StringResources.GetCachedString(1277089003))
    StatusCombo.Items.Add(StringResources.GetCachedString(1277161091))
    StatusCombo.Items.Add(StringResources.GetCachedString(1277088781))
    StatusCombo.Items.Add(StringResources.GetCachedString(1277132076))
    StatusCombo.Items.Add(StringResources.GetCachedString(1277132058))
    StatusCombo.SelectedIndex = 0
    StatusCombo.Enabled = True
    RefreshIfVisible(StatusCombo, New EventArgs)

    ' _isLoading is False while the checkbox and the type combo are set, and True once they are
    ' done.
    _isLoading = False
    ' The checkbox state comes from a value stored under this form's Name. Val gives 0 for blank
    ' or non-numeric text, which leaves the box unchecked.
    OnlyOpenCheckBox.Checked = (Val(AppSession.Session.Logger.ReadValue(Name, StringResources.GetCachedString(1277156086), False)) <> 0)
    TypeCombo.Items.Clear()

    ' Adds the texts "0" through "36", 37 entries in all, and then selects "0".
    For index = 0 To 36
      Call TypeCombo.Items.Add(CStr(index))
    Next

    TypeCombo.SelectedIndex = 0

    _isLoading = True

    ' TabPage01 is selected first and the saved tab is restored after it, so any tab the restore
    ' picks replaces this default.
    MainTabControl.SelectedTab = TabPage01

    FormStateHelpers.RestoreSelectedTab(MainTabControl)

    ' Boxes that share a lookup button and link label, such as VisualTextBox03 and
    ' VisualTextBox02, are also filled together by one dialog. Only some boxes get a 500 timer
    ' through AtivaTimer.
    Call VisualTextBox05.Configura(Visual.TiposDados.Inteiro, LookupButton04, Nothing, 0, False)
    Call VisualTextBox05.AtivaTimer(500)
    Call VisualTextBox04.Configura(Visual.TiposDados.Maiusculas, LookupButton03, LinkLabel4, 0, False)
    Call VisualTextBox04.AtivaTimer(500)
    Call NameInput.Configura(Visual.TiposDados.Maiusculas, Nothing, Nothing, 0, False)
    Call VisualTextBox03.Configura(Visual.TiposDados.Inteiro, LookupButton02, LinkLabel3, 0, False)
    Call VisualTextBox03.AtivaTimer(500)
    Call VisualTextBox02.Configura(Visual.TiposDados.Inteiro, LookupButton02, LinkLabel3, 0, False)
    Call VisualTextBox02.AtivaTimer(500)
    Call VisualTextBox01.Configura(Visual.TiposDados.Inteiro, LookupButton01, LinkLabel2, 0, False)
    Call VisualTextBox01.AtivaTimer(500)
    Call ReferenceInput.Configura(Visual.TiposDados.Inteiro, QuickFindButton, ManualLink, 0, False)
    Call VisualTextBox07.Configura(Visual.TiposDados.Inteiro, LookupButton06, HelpLink, 0, False)
    Call VisualTextBox08.Configura(Visual.TiposDados.Inteiro, LookupButton07, TermsLink, 0, False)
    Call VisualTextBox06.Configura(Visual.TiposDados.Geral, LookupButton05, Nothing, 0, False)
    Call ValueInput.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call AmountInput.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call DelayedSearchInput.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call DelayedSearchInput.AtivaTimer(500)
    Call DelayedFilterInput.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call DelayedFilterInput.AtivaTimer(500)
    Call ExtraInputTwo.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call ExtraInputThree.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call ExtraInputFour.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call ExtraInputFive.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call ExtraInputOne.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call DelayedCodeInput.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call DelayedCodeInput.AtivaTimer(500)
    Call ExtraInputSix.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call ExtraInputSeven.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call NotesInput.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
    Call FilterInput.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 0, False)

    Call AccountingInput.Configura(Visual.TiposDados.Inteiro, AccountingLookupButton, AccountingLink, 0, False)
    database = AppSession.GetDatabase()
    sql = StringResources.GetCachedString(1277161202)
    errorText = String.Empty

    ' TBExecutaSql fills records and returns a count. Only when the count is above zero is
    ' VisualTextBox04 seeded from one field of the current record; otherwise the box keeps its
    ' text.
    If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) > 0 Then
      VisualTextBox04.Text = CStr(records.Value(StringResources.GetCachedString(1276644844)))
    End If

    ' Cleared before the code generation below, matching the other handlers that lower the flag
    ' before their follow-up work.
    IsInitialized = False

    ' Generates a starting code into VisualTextBox05 from the VisualTextBox04 value just seeded,
    ' and moves focus to VisualTextBox01 or VisualTextBox05.
    Call OnNewCodeClick(Nothing, Nothing)

    ' Set only after every step above has finished. If an earlier step throws, IsBusy stays False
    ' and the next unforced call runs the whole setup again.
    IsBusy = True

  End Sub


  ''' <summary>
  ''' Skips the row refresh while Grid01 is being built in Initialize, when IsReady is False, so
  ''' column setup does not trigger RefreshRowState.
  ''' </summary>
  Private Sub OnGridChanged(ByVal row As Integer, ByVal column As Integer)

    If Not Grid01.IsReady Then Return
    RefreshRowState(row)

  End Sub

End Class
