' Main window of a backup program with five numbered slots. On load it either runs one slot from a
' number given on the command line and then closes, or builds its menus from each slot's saved
' settings. Menu items open the settings and tools dialogs, configure a slot and then rebuild the
' menus, or run a slot through ExecuteModule with a progress window. ExecuteModule logs the job
' output and, when run from the menus, shows the result and opens a text copy of the output.
' Closing the window by any route ends the whole program through End in FormClosing.
Imports NORRARA.Geral
Imports NORRARA.Licencas
Imports NORRARA.Formatacao

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True when ProcessCommandLine found a slot number at startup; the menus are then left unbuilt
    ''' because the window is hidden or closing.
    ''' </summary>
    Private mvar_startedFromCommand As Boolean = False
    ''' <summary>
    ''' Set to True for the whole span of ExecuteModule and reset at its end.
    ''' </summary>
    Private mvar_running As Boolean

    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Runs first so that a command-line job starts before any menu work is done.
        Me.mvar_startedFromCommand = ProcessCommandLine()
        If Me.mvar_startedFromCommand = False Then
            Me.RefreshMenuState()
        End If
    End Sub
    ''' <summary>
    ''' End stops the program at once, so closing this form also ends a command-line run and any
    ''' other open forms.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        End
    End Sub
    Private Sub ShowSettings(sender As System.Object, e As System.EventArgs) Handles SettingsItem.Click
        ' PopulateOptions and FillFromSettings run on the shared default instance before each
        ' ShowDialog, so the dialog reloads its state every time it opens.
        My.Forms.SmtpSettingsForm.PopulateOptions()
        My.Forms.SmtpSettingsForm.FillFromSettings()
        My.Forms.SmtpSettingsForm.ShowDialog(Me)
    End Sub
    Private Sub ShowTools(sender As System.Object, e As System.EventArgs) Handles ToolsItem.Click
        My.Forms.ToolsForm.PrepareForm()
        My.Forms.ToolsForm.LoadValues()
        My.Forms.ToolsForm.ShowDialog(Me)
    End Sub
    Public Sub OpenSupportSite(sender As System.Object, e As System.EventArgs) Handles SupportSiteItem.Click
        ' ExecutarCMD gets the address of the main support site and no arguments.
        Call ExecutarCMD(Suporte.SiteQuadatro(True, Suporte.TipoSite.Principal), String.Empty, False, True)
    End Sub
    Private Sub OpenDataFolder(sender As System.Object, e As System.EventArgs) Handles WebsiteItem.Click
        ' Opens the shared data folder where the slot settings are kept.
        Call ExecutarCMD(BackupSettings.GetCommonDataFolder(), String.Empty, False, True)
    End Sub
    Public Sub ShowAboutBox(sender As System.Object, e As System.EventArgs) Handles AboutItem.Click
        ' The message is joined from the application title, its description and its formatted
        ' version, with resolved text pieces between them.
        Call NORRARA.Geral.MsgBox(My.Application.Info.Title & StringResolver.Lookup(1702751470) _
            & My.Application.Info.Description & StringResolver.Lookup(1702741093) _
            & RetornaVersaoSistema(My.Application.Info.Version, True) _
            & StringResolver.Lookup(1702751477), MsgBoxStyle.Information, My.Application.Info.Title)
    End Sub
    Public Sub RunModule1Click(sender As System.Object, e As System.EventArgs) Handles Module1MenuItem.Click
        Call ConfigureSlot(1)
    End Sub
    Public Sub RunModule2Click(sender As System.Object, e As System.EventArgs) Handles Module2MenuItem.Click
        Call ConfigureSlot(2)
    End Sub
    Public Sub RunModule3Click(sender As System.Object, e As System.EventArgs) Handles Module3MenuItem.Click
        Call ConfigureSlot(3)
    End Sub
    Public Sub RunModule4Click(sender As System.Object, e As System.EventArgs) Handles Module4MenuItem.Click
        Call ConfigureSlot(4)
    End Sub
    Public Sub RunModule5Click(sender As System.Object, e As System.EventArgs) Handles Module5MenuItem.Click
        Call ConfigureSlot(5)
    End Sub
    ''' <summary>
    ''' Each run handler serves both the menu item and the matching toolbar item, and always shows
    ''' the progress window.
    ''' </summary>
    Public Sub RunModule1WithReport(sender As System.Object, e As System.EventArgs) Handles ReportModule1Item.Click, ToolbarReport1Item.Click
        Call ExecuteModule(1, True)
    End Sub
    Public Sub RunModule2WithReport(sender As System.Object, e As System.EventArgs) Handles ReportModule2Item.Click, ToolbarReport2Item.Click
        Call ExecuteModule(2, True)
    End Sub
    Public Sub RunModule3WithReport(sender As System.Object, e As System.EventArgs) Handles ReportModule3Item.Click, ToolbarReport3Item.Click
        Call ExecuteModule(3, True)
    End Sub
    Public Sub RunModule4WithReport(sender As System.Object, e As System.EventArgs) Handles ReportModule4Item.Click, ToolbarReport4Item.Click
        Call ExecuteModule(4, True)
    End Sub
    Public Sub RunModule5WithReport(sender As System.Object, e As System.EventArgs) Handles ReportModule5Item.Click, ToolbarReport5Item.Click
        Call ExecuteModule(5, True)
    End Sub
    Public Sub OpenHelpPage(sender As System.Object, e As System.EventArgs) Handles HelpPageItem.Click
        Call ExecutarCMD(StringResolver.Lookup(1702752192), String.Empty, False, True)
    End Sub
    Public Sub ExitApplication(sender As System.Object, e As System.EventArgs) Handles ExitItem.Click
        Call Me.Close()
    End Sub

    Public Sub RefreshMenuState()
        Dim anyActive As Boolean = False
        ' Index 0 holds Nothing so that slot numbers 1 to 5 index the three arrays directly.
        Dim configItems() As System.Windows.Forms.ToolStripMenuItem = {Nothing, Module1MenuItem, Module2MenuItem, Module3MenuItem, Module4MenuItem, Module5MenuItem}
        Dim runItems() As System.Windows.Forms.ToolStripMenuItem = {Nothing, ReportModule1Item, ReportModule2Item, ReportModule3Item, ReportModule4Item, ReportModule5Item}
        Dim toolbarItems() As System.Windows.Forms.ToolStripMenuItem = {Nothing, ToolbarReport1Item, ToolbarReport2Item, ToolbarReport3Item, ToolbarReport4Item, ToolbarReport5Item}
        For slot As System.Byte = 1 To 5
            Dim configItem As System.Windows.Forms.ToolStripMenuItem = configItems(slot)
            Dim runItem As System.Windows.Forms.ToolStripMenuItem = runItems(slot)
            Dim toolbarItem As System.Windows.Forms.ToolStripMenuItem = toolbarItems(slot)
            '
            Dim suffix As String = String.Empty
            ' Settings for each slot are read again on every refresh, so the menus reflect
            ' whatever SettingsForm last saved.
            Dim settings As New BackupSettings(slot, String.Empty)
            If settings.IsActive() Then
                ' An active slot shows its number and its saved name, and can be run.
                runItem.Text = StringResolver.Lookup(1702752213) & slot & StringResolver.Lookup(1702752221) & settings.GetName()
                runItem.Enabled = True
                anyActive = True
            Else
                runItem.Text = StringResolver.Lookup(1702752213) & slot & StringResolver.Lookup(1702752228)
                runItem.Enabled = False
                ' An inactive slot that still has a name keeps the name only on its configuration
                ' item, not on the run or toolbar items.
                If Trim(settings.GetName()) <> String.Empty Then suffix = StringResolver.Lookup(1702741093) & Trim(settings.GetName())
            End If
            settings = Nothing
            '
            configItem.Text = runItem.Text & suffix
            toolbarItem.Text = runItem.Text
            toolbarItem.Enabled = runItem.Enabled
            ' Toolbar buttons for inactive slots are hidden as well as disabled.
            toolbarItem.Visible = runItem.Enabled
        Next slot
        '
        ReportDropDown.Enabled = anyActive
        ' Both report menus stay disabled unless at least one slot is active; the status label
        ' turns blue or red to match.
        ReportsMenu.Enabled = anyActive
        If anyActive Then
            StatusLabel.ForeColor = Color.Blue
            StatusLabel.Text = StringResolver.Lookup(1702752250)
        Else
            StatusLabel.ForeColor = Color.Red
            StatusLabel.Text = StringResolver.Lookup(1702751775)
        End If
    End Sub
    Public Function ProcessCommandLine() As Boolean
        Dim slot As System.Byte = 0
        Dim commandText As String = Command()
        ' Val reads the leading number, CInt rounds it, and TryParse leaves slot at 0 for anything
        ' outside 0 to 255. For example, "3" gives 3, "2.6" gives 3, "abc" gives 0, and "300" or
        ' "-2" give 0, so the window opens normally.
        System.Byte.TryParse(CStr(CInt(Val(commandText))), slot)
        If slot > 0 Then
            If slot <= 5 Then
                ' Slots 1 to 5 run without a progress window. Close then raises FormClosing, which
                ' ends the program.
                Me.Hide()
                Call ExecuteModule(slot, False)
                Call Me.Close()
            Else
                ' A number from 6 to 255 is only logged, but the function still returns True, so
                ' Load skips the menu refresh.
                Dim message As String = StringResolver.Lookup(1702751804) & commandText & StringResolver.Lookup(1702745346)
                Call Logger.SaidaLogar(message, Nothing, String.Empty)
            End If
            ProcessCommandLine = True
        Else
            ProcessCommandLine = False
        End If
    End Function

    Private Sub ConfigureSlot(slot As System.Byte)
        ' Initialize and ShowProfile must run before the modal dialog is shown. RefreshMenuState
        ' runs after the dialog closes so that menu texts pick up any changed name or active
        ' state.
        My.Forms.SettingsForm.Initialize(False)
        My.Forms.SettingsForm.ShowProfile(slot)
        My.Forms.SettingsForm.ShowDialog(Me)
        Call Me.RefreshMenuState()
    End Sub

    Public Sub ExecuteModule(slot As System.Byte, showProgress As Boolean)
        'Executar o Passo exibindo tela de progresso...
        Me.mvar_running = True
        ' Disabling the form keeps the user from starting another job while this one runs.
        Me.Enabled = False
        Dim runner As New BackupRunner
        Dim output As New System.Text.StringBuilder
        Dim resultMessage As String
        Dim progress As NORRARA.Visual.WinForms.TelaProgresso = Nothing
        ' progress stays Nothing for command-line runs, so RunBackupJob gets no window to report
        ' to.
        If showProgress Then progress = New NORRARA.Visual.WinForms.TelaProgresso(Me)

        Dim hasErrors As Boolean = False
        ' output collects the job's text. The run counts as good only when the call returns True
        ' and hasErrors is still False afterwards.
        Dim success As Boolean = runner.RunBackupJob(slot, String.Empty, progress, output, hasErrors)
        '
        progress = Nothing
        resultMessage = String.Empty

        Dim stamp As String
        Dim logFile As String

        If success = True AndAlso hasErrors = False Then
            ' Good runs are written as information and failed runs as a logged error, both with
            ' the full output text.
            Call Logger.SaidaInformar(output.ToString, Nothing, String.Empty)
            resultMessage = StringResolver.Lookup(1702751872)
        Else
            Call Logger.SaidaLogar(output.ToString, Nothing, String.Empty)
            resultMessage = StringResolver.Lookup(1702751959)
        End If

        If showProgress Then
            If success = True AndAlso hasErrors = False Then
                Call NORRARA.Geral.MsgBox(resultMessage, MsgBoxStyle.Information, String.Empty)
            Else
                Call ExibeErros(resultMessage)
            End If
            ' Colons in the time are replaced with apostrophes because Windows does not allow
            ' colons in file names. The stamp makes each report file name unique to the second.
            stamp = Formata_Data(Today, FormatoDatas.ddmmyyyy) & StringResolver.Lookup(1702741093) & Formata_Hora(TimeOfDay, True).Replace(":"c, "'"c)
            logFile = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResolver.Lookup(1702750502), StringResolver.Lookup(1702750508) & stamp & StringResolver.Lookup(1702749333), False, String.Empty)
            ' The report file is opened only if it was written. Command-line runs skip this whole
            ' block and leave only the log entry.
            If NORRARA.Arquivos.GravarArquivoTexto(logFile, output.ToString, False, True, Nothing, String.Empty) Then
                Call ExecutarCMD(logFile, String.Empty, False, True)
            End If
        End If
        output = Nothing
        '
        Me.Enabled = True
        Me.mvar_running = False
    End Sub

End Class
