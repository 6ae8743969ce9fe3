' Event handlers and setup routines for the main form. They restore the items list layout from
' stored settings, rebuild the image lists used by the toolbar, tree and lists, and route clicks
' and Enter keys to opening, selecting or activating entries. They also run an update check that
' may close all forms and end the process. Most paths read shared state through AppSession.Session
' (FieldValues, Logger, FeatureFlags) and AppSession.GetDatabase(), and several steps do nothing
' without a connected database. RefreshAll ties these together: it reapplies view settings only
' while the form is visible, then reloads field values and logger data before LoadAlerts.
Option Explicit On
Option Infer Off
Option Strict On

Imports VB = Microsoft.VisualBasic
Imports NORRARA

Partial Public NotInheritable Class MainForm
  Inherits Form

  ''' <summary>
  ''' Does nothing unless a database object exists and reports DBConectado, since every setting here
  ''' is read through Logger.GetSetting under the same section key.
  ''' </summary>
  Private Sub LoadViewSettings()

    If (AppSession.GetDatabase() IsNot Nothing) AndAlso (AppSession.GetDatabase().DBConectado) Then

      ' SuspendLayout pairs with ResumeLayout(False) and PerformLayout at the end, so the many
      ' view and column changes below cause a single layout pass.
      Me.SuspendLayout()

      ' Each toggle is checked only when its stored value parses to exactly 1; Val returns 0 for
      ' empty or non-numeric text, so a missing setting leaves the toggle unchecked.
      GetFirstViewToggleItem().Checked = Val(AppSession.Session.Logger.GetSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1276902961), False)) = 1
      GetSecondViewToggleItem().Checked = Val(AppSession.Session.Logger.GetSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1276644266), False)) = 1
      GetThirdViewToggleItem().Checked = Val(AppSession.Session.Logger.GetSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1275820966), False)) = 1

      ' All three mode items are cleared first so that exactly one of them ends up checked by the
      ' branch below.
      GetLargeIconsItem().Checked = False
      GetListModeItem().Checked = False
      GetListRenameItem().Checked = False

      ' The items list is given one fresh 360-pixel centered column on every call, so repeated
      ' calls do not pile up columns.
      GetItemsList().Columns.Clear()
      GetItemsList().Columns.Add(StringResources.GetCachedString(1275820985), 360, HorizontalAlignment.Center)

      ' Stored mode picks the layout: 2 or 3 gives List, 4 gives Tile with groups shown and top
      ' alignment, and anything else, including 0 from a missing setting, falls back to LargeIcon.
      ' For example, a stored "4" parses to 4 and selects the tile branch.
      Dim viewMode As Double = Val(AppSession.Session.Logger.GetSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1275820933), False))
      If viewMode = 3 OrElse viewMode = 2 Then

        GetListModeItem().Checked = True

        GetItemsList().View = View.List
        GetItemsList().ShowGroups = False
        GetItemsList().Alignment = ListViewAlignment.Left

      ElseIf viewMode = 4 Then

        GetListRenameItem().Checked = True

        GetItemsList().View = View.Tile
        GetItemsList().ShowGroups = True
        GetItemsList().Alignment = ListViewAlignment.Top

      Else

        GetLargeIconsItem().Checked = True

        GetItemsList().View = View.LargeIcon
        GetItemsList().ShowGroups = False
        GetItemsList().Alignment = ListViewAlignment.Left

      End If

      ' Widths are fractions of the control width. For an 800-pixel list the columns get 120, 240
      ' and 400 pixels, 95% in total. Columns 0 to 2 are indexed, so the details list is expected
      ' to hold three columns whenever it holds any.
      If (GetDetailsList().Columns.Count > 0) Then
        GetDetailsList().Columns(0).Width = CInt(GetDetailsList().Width * 0.15)
        GetDetailsList().Columns(1).Width = CInt(GetDetailsList().Width * 0.3)
        GetDetailsList().Columns(2).Width = CInt(GetDetailsList().Width * 0.5)
      End If

      GetItemsList().AutoResize(-1)

      Me.ResumeLayout(False)
      Me.PerformLayout()

    End If

  End Sub

  Private Sub HandleRefreshClick(sender As Object, e As EventArgs)

    OpenSelectedEntry()

  End Sub

  ''' <summary>
  ''' Only Enter is acted on; every other key passes through without effect.
  ''' </summary>
  Private Sub HandleEnterKeyForSearch(sender As Object, e As KeyEventArgs)
    If (e.KeyCode = Keys.Enter) Then

      OpenSelectedEntry()

    End If
  End Sub

  ''' <summary>
  ''' Passes False, so the matched screen is opened the same way as from the tree refresh button,
  ''' not the launch button.
  ''' </summary>
  Private Sub HandleOpenClick(sender As Object, e As EventArgs)

    SelectMatchingNode(False)

  End Sub

  ''' <summary>
  ''' Button states are refreshed before the status text, whether or not an item is given. A null
  ''' item clears both status fields.
  ''' </summary>
  Private Sub ShowItemDetails(item As ListViewItem)

    UpdateButtonStates()

    If (item Is Nothing) Then
      UpdateStatusInfo(String.Empty, String.Empty)
    Else
      ' One item, matched by name, gets extra company details appended. All other items show only
      ' their second subitem and their text, so every item passed here needs at least two
      ' subitems.
      If (item.Name = StringResources.GetCachedString(1276645390)) Then

        Dim companyDetails As String

        ' A stored value of exactly 1 selects the Formata_CPF layout. Any other value, including a
        ' missing one that Val reads as 0, selects the Formata_CNPJ layout, which also appends one
        ' more trailing string.
        If (Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1) Then

          companyDetails = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1275820953) &
                NORRARA.Formatacao.Formata_CPF(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439))) & StringResources.GetCachedString(1275821049) &
                AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1275821003) &
                AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1275821017) &
                NORRARA.Formatacao.Formata_CEP(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647729)), False)

        Else

          companyDetails = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1275820840) &
                NORRARA.Formatacao.Formata_CNPJ(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439))) & StringResources.GetCachedString(1275820815) &
                AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1275821003) &
                AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1275821017) &
                NORRARA.Formatacao.Formata_CEP(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647729)), False) &
                StringResources.GetCachedString(1276644135)

        End If

        ' StrDup with a string argument repeats that string's first character, here 22 times, to
        ' build a separator line between the item description and the company details.
        UpdateStatusInfo(item.SubItems.Item(1).Text & StringResources.GetCachedString(1276644990) & StrDup(22, StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276644990) & companyDetails, item.Text)

      Else
        UpdateStatusInfo(item.SubItems.Item(1).Text, item.Text)
      End If
    End If

  End Sub

  ''' <summary>
  ''' Search, Reload and Apply clicks, and Enter in the apply field, all lead to the same
  ''' ActivateSelectedWindow call.
  ''' </summary>
  Private Sub HandleSearchClick(sender As Object, e As EventArgs)
    ActivateSelectedWindow()
  End Sub

  Private Sub HandleEnterKeyForOpen(sender As Object, e As KeyEventArgs)
    If (e.KeyCode = Keys.Enter) Then
      SelectMatchingNode(False)
    End If
  End Sub

  Private Sub HandleReloadClick(sender As Object, e As EventArgs)
    ActivateSelectedWindow()
  End Sub

  Private Sub HandleApplyClick(sender As Object, e As EventArgs)

    ActivateSelectedWindow()

  End Sub

  Private Sub HandleEnterKeyForApply(sender As Object, e As KeyEventArgs)
    If (e.KeyCode = Keys.Enter) Then
      ActivateSelectedWindow()
    End If
  End Sub

  Private Sub HandleRightClickDropDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
    ' The drop-down opens only for the right button and only while the actions menu is enabled;
    ' other clicks are ignored.
    If ((e.Button = Windows.Forms.MouseButtons.Right) And GetItemActionsMenu().Enabled) Then
      GetItemActionsMenu().ShowDropDown()
    End If
  End Sub

  ''' <summary>
  ''' Runs the version-info download path without forcing an update.
  ''' </summary>
  Public Sub HandleLoadAll(sender As Object, e As EventArgs)

    ConnectAndLaunch(False, False)

  End Sub

  ''' <summary>
  ''' Only the listed roles reach ConnectAndLaunch, and they always force the update. Every other
  ''' role gets AccessControl.ShowInfo with an empty string instead.
  ''' </summary>
  Private Sub HandleRoleAccessCheck(sender As Object, e As EventArgs)

    Select Case AppSession.Session.Logger.GetUserRole()

      Case UserRole.Mestre, UserRole.Revenda, UserRole.Suporte, UserRole.Coordenador, UserRole.Dba

        Me.ConnectAndLaunch(False, True)

      Case Else

        AccessControl.ShowInfo(String.Empty)

    End Select

  End Sub

  ''' <summary>
  ''' With byVersion True, the check compares against a decimal read from FieldValues. Otherwise it
  ''' downloads version info, passing forceUpdate through. When no database exists or it is not
  ''' connected, a message is shown and nothing else runs.
  ''' </summary>
  Public Sub ConnectAndLaunch(byVersion As Boolean, forceUpdate As Boolean)

    If (AppSession.GetDatabase() Is Nothing) OrElse (Not AppSession.GetDatabase().DBConectado) Then

      NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275820825), MsgBoxStyle.Exclamation, String.Empty)
      Exit Sub

    End If

    ' The custom URL is used only when its flag field equals 1, and it is trimmed. In every other
    ' case an empty string is passed to UpdateChecker.
    Dim customUrl As String = If(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276981384), StringResources.GetCachedString(1276989887))) = 1, Trim(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276981384), StringResources.GetCachedString(1276989850))), String.Empty)

    Dim checker As New UpdateChecker(AppSession.GetDatabase().Info, AppSession.ProgressPopup, customUrl)

    Dim updateAvailable As Boolean
    If (byVersion) Then
      ' ValEx converts the stored text with numeric type 0, and CDec turns the result into the
      ' Decimal that CheckVersionUpdate expects.
      updateAvailable = checker.CheckVersionUpdate(CDec(NORRARA.Numeros.ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276650281), StringResources.GetCachedString(1275814079)), CType(0, NORRARA.Numeros.TiposNumerosValEx))))
    Else
      updateAvailable = checker.DownloadVersionInfo(forceUpdate, False)
    End If

    If updateAvailable Then

      ' All forms are closed before anything is launched. The tray separator item is passed as the
      ' sender.
      CloseAllForms(GetTraySeparatorOne(), New EventArgs)

      If (byVersion) Then

        ' The data folder is read before the checker reference is dropped, because it is needed to
        ' build the command that runs next. The VB End statement then stops the process at once,
        ' so no code after it runs.
        Dim dataFolder As String = checker.GetDataFolder()

        checker = Nothing

        NORRARA.Geral.ExecutarCMD(dataFolder & StringResources.GetCachedString(1276645721), String.Empty, False, True)

        End

      Else

        ' Download and install happen only when an update was reported. If they fail, the form is
        ' re-enabled and a warning is shown, even though the other forms were already closed
        ' above.
        If checker.DownloadAndInstall(forceUpdate) Then

          Dim dataFolder As String = checker.GetDataFolder()

          checker = Nothing

          NORRARA.Geral.ExecutarCMD(dataFolder & StringResources.GetCachedString(1276645721), String.Empty, False, True)

          End

        Else

          Me.Enabled = True

          NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275820874), MsgBoxStyle.Exclamation, String.Empty)

          checker = Nothing

        End If

      End If

    Else

      ' No update found: the form is re-enabled and nothing is shown. Every path that does not end
      ' the process leaves the form enabled.
      Me.Enabled = True

      checker = Nothing

    End If

  End Sub

  Public Sub OpenSupportSite(sender As Object, e As EventArgs)
    ' Builds a Suporte object from the license code and system kind 1, asks it for
    ' SiteSistema(True), and hands the result to ExecutarCMD.
    NORRARA.Geral.ExecutarCMD((New NORRARA.Licencas.Suporte(AppSession.Session.FeatureFlags.GetLicenseCode(), CType(1, NORRARA.Licencas.Lorrania.Sistemas))).SiteSistema(True), String.Empty, False, True)
  End Sub

  Public Sub ShowAccessDialog(sender As Object, e As EventArgs)

    ' The form is read from the host, shown or activated, and written back afterwards. DirectCast
    ' requires the value at that point to be an AboutForm or Nothing.
    Dim host As AppHost.FormHost = AppHost.AppSession
    Dim dialogForm As Form = host.GetAboutForm()

    FormStateHelpers.ShowOrActivateForm(dialogForm,
           True,
           False,
           True,
           True,
           String.Empty,
           DialogMode.Nenhum,
           DialogResult.None)

    host.SetAboutForm(DirectCast(dialogForm, AboutForm))

  End Sub

  ''' <summary>
  ''' Needs both a selected item and a selected tree node. The item name is trimmed and lower-cased
  ''' before any comparison.
  ''' </summary>
  Private Sub SelectMatchingNode(openDirectly As Boolean)
    If (GetItemsList().SelectedItem IsNot Nothing) AndAlso (GetNavigationTree().SelectedNode IsNot Nothing) Then

      Dim itemName As String = Trim(GetItemsList().SelectedItem.Name).ToLower

      ' When the selected node's trimmed, lower-cased text equals one cached string, the item only
      ' selects a tree node. Nodes.Find searches every level for nodes keyed by the item name, and
      ' the first match wins; with no match the selection stays unchanged.
      If (Trim(GetNavigationTree().SelectedNode.Text).ToLower = StringResources.GetCachedString(1275820198)) Then

        Dim foundNodes() As TreeNode = GetNavigationTree().Nodes.Find(itemName, True)

        If (foundNodes IsNot Nothing) AndAlso (foundNodes.Length > 0) Then
          GetNavigationTree().SelectedNode = foundNodes(0)
        End If

      Else

        ' One item name switches host mode on before the screen is opened. Every other name goes
        ' straight to OpenScreenByCode with the caller's openDirectly flag.
        If (itemName = StringResources.GetCachedString(1276647108)) Then
          ToggleHostMode(True)
        End If

        FormStateHelpers.OpenScreenByCode(openDirectly, itemName)

      End If

    End If

  End Sub

  Public Sub HandleTreeRefreshClick(sender As Object, e As EventArgs)
    SelectMatchingNode(False)
  End Sub

  ''' <summary>
  ''' Closes all forms, then hides both this form and the login form. The login form is shown again
  ''' only if the named form is not open.
  ''' </summary>
  Public Sub ReturnToMainForm(sender As Object, e As EventArgs)

    CloseAllForms(GetTraySeparatorOne(), New EventArgs)

    Me.Hide()
    AppHost.AppSession.GetLoginForm().Hide()

    If Not FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1275812672)) Then

      AppHost.AppSession.GetLoginForm().Show()
      Dim loginForm As DatabaseLoginForm = AppHost.AppSession.GetLoginForm()
      ' Focus is given to the user box through Foco, and the box is then written back to the login
      ' form. DirectCast requires it to be a TextBox.
      Dim userBox As Control = loginForm.GetUserTextBox()
      NORRARA.Visual.Forms.Foco(userBox, True, True)
      loginForm.SetUserTextBox(DirectCast(userBox, TextBox))
      AppHost.AppSession.GetLoginForm().BringToFront()

      AppHost.AppSession.GetLoginForm().Focus()

    End If

    ' Pending window messages are processed so the hide, show and focus changes take effect before
    ' the handler returns.
    NORRARA.Visual.Forms.DoEvents()

  End Sub

  ''' <summary>
  ''' Each image list is cleared and refilled with keyed images. Some keys differ from the resource
  ''' name loaded under them, so controls look images up by key, not by file name.
  ''' </summary>
  Private Sub LoadImageLists()

    GetLogoImages().Images.Clear()
    GetLogoImages().ImageSize = New Size(32, 32)
    GetLogoImages().Images.Add(StringResources.GetCachedString(1276645447), ResourceLoader.LoadImage(StringResources.GetCachedString(1276645447), 32))
    GetLogoImages().Images.Add(StringResources.GetCachedString(1277002175), ResourceLoader.LoadImage(StringResources.GetCachedString(1277002175), 32))
    GetLogoImages().Images.Add(StringResources.GetCachedString(1277002175), ResourceLoader.LoadImage(StringResources.GetCachedString(1277002175), 32))

    ' The toolbar's image list is detached before its list is cleared and reattached once it is
    ' full. The button ImageKey values are set only after that, so they resolve against the new
    ' keys.
    GetMainToolStrip().ImageList = Nothing

    GetToolbarImages().Images.Clear()

    GetToolbarImages().ImageSize = New Size(32, 32)
    GetToolbarImages().Images.Add(StringResources.GetCachedString(1275820214), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820167), 32))
    GetToolbarImages().Images.Add(StringResources.GetCachedString(1275820181), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820266), 32))
    GetToolbarImages().Images.Add(StringResources.GetCachedString(1275820280), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820233), 32))
    GetToolbarImages().Images.Add(StringResources.GetCachedString(1275820255), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820255), 32))
    GetToolbarImages().Images.Add(StringResources.GetCachedString(1276156712), ResourceLoader.LoadImage(StringResources.GetCachedString(1276156712), 32))
    GetToolbarImages().Images.Add(StringResources.GetCachedString(1276650772), ResourceLoader.LoadImage(StringResources.GetCachedString(1276650772), 32))
    GetToolbarImages().Images.Add(StringResources.GetCachedString(1275820073), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820073), 32))
    GetToolbarImages().Images.Add(StringResources.GetCachedString(1275820085), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820085), 32))

    GetMainToolStrip().ImageList = GetToolbarImages()

    GetToolbarButton1().ImageKey = StringResources.GetCachedString(1276156712)
    GetToolbarButton2().ImageKey = StringResources.GetCachedString(1276650772)
    GetToolbarButton3().ImageKey = StringResources.GetCachedString(1275820255)
    GetToolbarButton4().ImageKey = StringResources.GetCachedString(1275820280)
    GetToolbarButton5().ImageKey = StringResources.GetCachedString(1275820181)
    GetToolbarButton6().ImageKey = StringResources.GetCachedString(1275820214)
    GetToolbarButton7().ImageKey = StringResources.GetCachedString(1275820073)
    GetToolbarButton8().ImageKey = StringResources.GetCachedString(1275820085)

    ' The tree and details list are detached in the same way while the small image list is
    ' rebuilt.
    GetNavigationTree().ImageList = Nothing
    GetDetailsList().ImageList = Nothing

    GetSmallImages().Images.Clear()

    GetSmallImages().ImageSize = New Size(16, 16)
    GetSmallImages().Images.Add(StringResources.GetCachedString(1275812688), ResourceLoader.LoadImage(StringResources.GetCachedString(1275812688), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1275817050), ResourceLoader.LoadImage(StringResources.GetCachedString(1276672436), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1275820032), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820032), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1275820048), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820048), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1275820061), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820061), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276648123), ResourceLoader.LoadImage(StringResources.GetCachedString(1276648123), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1275820147), ResourceLoader.LoadImage(StringResources.GetCachedString(1276628083), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1275820103), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820103), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1275820118), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820118), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276646325), ResourceLoader.LoadImage(StringResources.GetCachedString(1276646325), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276646071), ResourceLoader.LoadImage(StringResources.GetCachedString(1276646071), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276646021), ResourceLoader.LoadImage(StringResources.GetCachedString(1276646021), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276643613), ResourceLoader.LoadImage(StringResources.GetCachedString(1276643613), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276663217), ResourceLoader.LoadImage(StringResources.GetCachedString(1276663217), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276662722), ResourceLoader.LoadImage(StringResources.GetCachedString(1276662722), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276661979), ResourceLoader.LoadImage(StringResources.GetCachedString(1276661979), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276643738), ResourceLoader.LoadImage(StringResources.GetCachedString(1276643738), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276644173), ResourceLoader.LoadImage(StringResources.GetCachedString(1276644173), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276657190), ResourceLoader.LoadImage(StringResources.GetCachedString(1276657190), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276653831), ResourceLoader.LoadImage(StringResources.GetCachedString(1276653831), 16))
    GetSmallImages().Images.Add(StringResources.GetCachedString(1276664645), ResourceLoader.LoadImage(StringResources.GetCachedString(1276664645), 16))

    ' The items list is hidden and detached while the large image list is rebuilt. It is shown
    ' again only after the new list is attached.
    GetItemsList().Visible = False
    GetItemsList().ImageList = Nothing

    GetLargeImages().Images.Clear()
    GetLargeImages().ImageSize = New Size(32, 32)
    GetLargeImages().Images.Add(StringResources.GetCachedString(1276648123), ResourceLoader.LoadImage(StringResources.GetCachedString(1276648123), 32))
    GetLargeImages().Images.Add(StringResources.GetCachedString(1275812688), ResourceLoader.LoadImage(StringResources.GetCachedString(1275812688), 32))
    GetLargeImages().Images.Add(StringResources.GetCachedString(1275817050), ResourceLoader.LoadImage(StringResources.GetCachedString(1276672436), 32))
    GetLargeImages().Images.Add(StringResources.GetCachedString(1275820032), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820032), 32))
    GetLargeImages().Images.Add(StringResources.GetCachedString(1275820048), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820048), 32))
    GetLargeImages().Images.Add(StringResources.GetCachedString(1275820061), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820061), 32))
    GetLargeImages().Images.Add(StringResources.GetCachedString(1277002175), ResourceLoader.LoadImage(StringResources.GetCachedString(1277002175), 32))
    GetLargeImages().Images.Add(StringResources.GetCachedString(1275820453), ResourceLoader.LoadImage(StringResources.GetCachedString(1275820453), 32))
    GetLargeImages().Images.Add(StringResources.GetCachedString(1276628083), ResourceLoader.LoadImage(StringResources.GetCachedString(1276628083), 32))

    Dim moduleIndex As Integer
    Dim moduleEnabled As Boolean
    Dim titleIndex As Integer
    With New LicenseCatalog()

      ' Modules 1 to 15 are visited. Only modules 4, 10 and 11 depend on feature flags; all others
      ' are always loaded.
      For moduleIndex = 1 To 15

        moduleEnabled = True
        If moduleIndex = 4 Then
          moduleEnabled = AppSession.Session.FeatureFlags.ModuleFourEnabled()
        ElseIf moduleIndex = 11 Then
          moduleEnabled = AppSession.Session.FeatureFlags.ModuleElevenEnabled()
        ElseIf moduleIndex = 10 Then
          moduleEnabled = AppSession.Session.FeatureFlags.ModuleTenEnabled()
        End If

        If moduleEnabled Then

          Dim iconKey As String
          ' Load returns a count, so lastIndex is the count minus one. For example, a count of 3
          ' gives titles for "0", "1" and "2", and a count of 0 gives -1, which skips the loop.
          Dim lastIndex As Integer = .Load(CType(moduleIndex, LicenseCatalog.ModuleKind), True) - 1
          For titleIndex = 0 To lastIndex

            ' The title returned for each index serves both as the image key and as the resource
            ' name to load.
            iconKey = .GetTitle(CStr(titleIndex))

            GetLargeImages().Images.Add(iconKey, ResourceLoader.LoadImage(iconKey, 32))

          Next

        End If

      Next

    End With

    ' The tree and details list share the 16-pixel list, while the items list uses the 32-pixel
    ' one.
    GetItemsList().ImageList = GetLargeImages()
    GetNavigationTree().ImageList = GetSmallImages()
    GetDetailsList().ImageList = GetSmallImages()

    GetItemsList().Visible = True

  End Sub

  ''' <summary>
  ''' A shortcut is saved only when both an item and a node are selected and the node text differs
  ''' from one cached string. It stores the node name along with the item's name, text, second
  ''' subitem and image key.
  ''' </summary>
  Public Sub SaveSelectedItem(sender As Object, e As EventArgs)

    If (GetItemsList().SelectedItem IsNot Nothing) AndAlso (GetNavigationTree().SelectedNode IsNot Nothing) AndAlso (GetNavigationTree().SelectedNode.Text <> StringResources.GetCachedString(1276650271)) Then
      AppSession.Session.Logger.SaveShortcut(GetNavigationTree().SelectedNode.Name, GetItemsList().SelectedItem.Name, GetItemsList().SelectedItem.Text, GetItemsList().SelectedItem.SubItems(1).Text, GetItemsList().SelectedItem.ImageKey)
    End If

  End Sub

  ''' <summary>
  ''' View settings are reapplied only while the form is visible. Field values and logger data are
  ''' reloaded in every case, before LoadAlerts runs.
  ''' </summary>
  Public Sub RefreshAll(sender As Object, e As EventArgs)

    If Me.Visible Then

      LoadViewSettings()

    End If

    AppSession.Session.FieldValues.Reload()
    AppSession.Session.Logger.Reload()
    LoadAlerts()

  End Sub

  ''' <summary>
  ''' This is the only handler here that passes True, so the screen is opened directly.
  ''' </summary>
  Public Sub HandleLaunchClick(sender As Object, e As EventArgs)
    SelectMatchingNode(True)
  End Sub

  ''' <summary>
  ''' Behaves the same as the refresh click and Enter in the search field: all of them call
  ''' OpenSelectedEntry.
  ''' </summary>
  Public Sub HandleSearchButtonClick(sender As Object, e As EventArgs)

    OpenSelectedEntry()

  End Sub
End Class
