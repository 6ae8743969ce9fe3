' Prepares the main window once: icon, list column headers, about info, image lists, status,
' navigation tree and focus, then status-strip text for the user, profile and database, role-based
' visibility of the remove menu entry, a hidden tray icon and saved splitter positions. Initialize
' is guarded by _isInitialized, so repeat calls do nothing unless up is True. Resizing reapplies
' the saved splitter distances. Closing is cancelled whenever the application session refuses to
' close, and showing the form loads view settings.
Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents trayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents trayMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents trayShowItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents trayExitItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents traySeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents trayOpenItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents trayRefreshItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents listMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents listOpenItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents listSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents listDeleteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents listRenameItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents statusMainLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents menuAddItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuRemoveItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuEditItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSeparatorTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuCopyItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSeparatorThree As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuRefreshItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents pagesList As NORRARA.Visual.ListView
    Friend WithEvents mainStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents mainStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents detailsList As NORRARA.Visual.ListView
    Friend WithEvents detailsStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents detailsStatusLabelOne As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents detailsStatusLabelTwo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents leftSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents navigationTree As System.Windows.Forms.TreeView
    Friend WithEvents navigationStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents navigationStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents contentPanel As System.Windows.Forms.Panel
    Friend WithEvents itemsList As NORRARA.Visual.ListView
    Friend WithEvents nameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents valueColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents logoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents infoPanel As NORRARA.Visual.InfoPanel
    Friend WithEvents infoStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents infoStatusLabelOne As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents infoStatusLabelTwo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents infoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents rightSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents layoutPanel As System.Windows.Forms.TableLayoutPanel

    ''' <summary>
    ''' Set only as the last step of Initialize, so if any earlier step throws, the flag stays False
    ''' and the next call runs the whole setup again.
    ''' </summary>
    Private _isInitialized As Boolean

    ''' <summary>
    ''' Passing up as True forces the full setup to run again even after a successful first run.
    ''' </summary>
    Sub Initialize(Optional ByVal up As Boolean = False)

        If up OrElse Not _isInitialized Then

            Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1275812688), 0)

            ' Clearing before adding keeps a forced re-run from appending a second set of headers
            ' to each list.
            Me.pagesList.Columns.Clear()
            Me.pagesList.Columns.Add(StringResources.GetCachedString(1276968987))
            Me.pagesList.Columns.Add(StringResources.GetCachedString(1276819533))

            Me.detailsList.Columns.Clear()
            Me.detailsList.Columns.Add(StringResources.GetCachedString(1276900229))
            Me.detailsList.Columns.Add(StringResources.GetCachedString(1275820605))
            Me.detailsList.Columns.Add(StringResources.GetCachedString(1276819533))

            Me.RefreshAboutInfo()
            Me.LoadImageLists()
            Me.UpdateStatusInfo(String.Empty, String.Empty)

            Me.RefreshTree(True)

            NORRARA.Visual.Forms.DoEvents()
            NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

            Me.RefreshAndFocus()

            'Perfil Usuário
            Me.userStatusLabel.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276645390), 16)
            ' StrConv with ProperCase turns a stored value such as "ADMIN USER" into "Admin User".
            Me.userStatusLabel.Text = StrConv(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214)), VbStrConv.ProperCase)

            ' perfilImagem is assigned again from GetRole further down, whichever branch runs
            ' here, before it drives menu visibility.
            Dim perfilImagem As UserRole
            Dim perfilNumero As String
            perfilNumero = String.Empty

            ' Role-based logins show the role enum's name. Other logins show the profile name,
            ' possibly followed by the institution.
            If AppSession.Session.Logger.IsRoleBased() Then
                perfilImagem = AppSession.Session.Logger.GetRole()
                perfilNumero = perfilImagem.ToString
            Else
                ' The institution suffix is empty when the institution is blank or equals the
                ' profile name ignoring case. So profile "Central" with institution "CENTRAL"
                ' gives just "Central", while a different institution is appended after a cached
                ' separator string.
                Dim perfilInstituicao As String = If(String.IsNullOrWhiteSpace(AppSession.Session.Logger.GetInstitution()) OrElse AppSession.Session.Logger.GetInstitution().ToLower() = AppSession.Session.Logger.GetProfileName().ToLower(), String.Empty, StringResources.GetCachedString(1276641789) & AppSession.Session.Logger.GetInstitution())
                perfilNumero = AppSession.Session.Logger.GetProfileName() & perfilInstituicao
            End If

            If AppSession.Session.Logger.IsRoleBased() Then
                Me.profileStatusLabel.Image = ResourceLoader.LoadNumberedIcon(0, 16).ToBitmap
            Else
                ' Role-based logins always use numbered icon 0. Here the index from GetIndex is
                ' shifted by one, so an index of 2 loads icon 3 and an index of 0 loads icon 1.
                Me.profileStatusLabel.Image = ResourceLoader.LoadNumberedIcon(AppSession.Session.Logger.GetIndex(StringResources.GetCachedString(1275820569)) + 1, 16).ToBitmap
            End If
            ' Proper case is applied to whichever profile text was built above.
            Me.profileStatusLabel.Text = StrConv(perfilNumero, VbStrConv.ProperCase)

            'Atendente
            Dim vTextoUsuario As String = String.Empty

            ' With an active handle, the text is the database location, a separator, the handle's
            ' display name, another separator, then the server part. Without one, it is only the
            ' lowercased database name and the server part.
            If AppSession.ActiveHandle IsNot Nothing Then
                ' For file databases the folder name is lowercased but the file name keeps its
                ' case.
                If AppSession.GetDatabase().Info.IsFile() Then
                    vTextoUsuario = vTextoUsuario & NORRARA.Arquivos.RetornaNomePasta(AppSession.GetDatabase().Info.BaseDados, True).ToLower() & NORRARA.Arquivos.RetornaNomeArquivo(AppSession.GetDatabase().Info.BaseDados, True)
                Else
                    vTextoUsuario = vTextoUsuario & LCase(AppSession.GetDatabase().Info.BaseDados)
                End If
                ' The server part is skipped only when Servidor is exactly empty, so a server of
                ' only spaces still gets the suffix here. The branch below skips it on whitespace
                ' too.
                vTextoUsuario = vTextoUsuario & StringResources.GetCachedString(1275820650) & AppSession.ActiveHandle.GetDisplayName() & StringResources.GetCachedString(1276686126) & If(AppSession.GetDatabase().Info.Servidor = String.Empty, String.Empty, StringResources.GetCachedString(1276949010) & AppSession.GetDatabase().Info.Servidor)
            Else
                vTextoUsuario = AppSession.GetDatabase().Info.BaseDados.ToLower() & If(String.IsNullOrWhiteSpace(AppSession.GetDatabase().Info.Servidor), String.Empty, StringResources.GetCachedString(1276949010) & AppSession.GetDatabase().Info.Servidor)
            End If

            Me.statusMainLabel.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1275817050), 16)
            Me.statusMainLabel.Text = vTextoUsuario

            perfilImagem = AppSession.Session.Logger.GetRole()
            ' Only these five roles see the remove entry. Its separator is shown or hidden
            ' together with it, so the separator never appears alone.
            Select Case perfilImagem
                Case UserRole.Mestre, UserRole.Revenda, UserRole.Suporte, UserRole.Coordenador, UserRole.Dba
                    Me.menuRemoveItem.Visible = True
                    Me.menuSeparatorOne.Visible = True
                Case Else
                    Me.menuRemoveItem.Visible = False
                    Me.menuSeparatorOne.Visible = False
            End Select

            'Tray
            Me.trayIcon.Icon = Me.Icon
            Me.trayIcon.BalloonTipIcon = ToolTipIcon.None
            ' NotifyIcon text is limited to 63 characters, and a longer string raises an error, so
            ' the form caption is cut to that length.
            Me.trayIcon.Text = Strings.Left(Me.Text, 63)
            ' The tray icon starts hidden.
            Me.trayIcon.Visible = False

            Me.ApplyDividerPositions()

            _isInitialized = True

        End If

    End Sub

    ''' <summary>
    ''' Restores both splitter distances from settings. Each key is built from a prefix plus the
    ''' current screen height or width, so each screen size keeps its own stored value.
    ''' </summary>
    Private Sub ApplyDividerPositions()

        ' Layout is suspended while both distances change and performed once at the end.
        Me.SuspendLayout()

        ' Val yields 0 for missing or non-numeric text, and such values are skipped by the check
        ' below. A stored "250" is applied as 250; "abc" leaves the splitter alone.
        Dim vTamanho As Integer = CInt(Val(AppSession.Session.Logger.ReadSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1275820664) & NORRARA.Visual.Screen.Height, False)))
        If vTamanho > 0 Then
            ' The splitter is only touched when the stored value differs from the current
            ' distance.
            If vTamanho <> Me.rightSplitter.SplitterDistance Then
                ' The Tag carries a cached marker only while the distance is being set in code. It
                ' is reset to empty after the assignment or after a caught out-of-range error.
                Me.rightSplitter.Tag = StringResources.GetCachedString(1276651315)
                Try
                    Me.rightSplitter.SplitterDistance = vTamanho
                Catch ex As ArgumentOutOfRangeException
                    ' A stored distance that does not fit the current size leaves the current distance.
                End Try
                Me.rightSplitter.Tag = String.Empty
            End If
        End If

        ' Same steps as above for the left splitter, keyed by screen width instead of height.
        vTamanho = CInt(Val(AppSession.Session.Logger.ReadSetting(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1275820621) & NORRARA.Visual.Screen.Width, False)))
        If vTamanho > 0 Then
            If vTamanho <> Me.leftSplitter.SplitterDistance Then
                Me.leftSplitter.Tag = StringResources.GetCachedString(1276651315)
                Try
                    Me.leftSplitter.SplitterDistance = vTamanho
                Catch ex As ArgumentOutOfRangeException
                    ' A stored distance that does not fit the current size leaves the current distance.
                End Try
                Me.leftSplitter.Tag = String.Empty
            End If
        End If

        ' ResumeLayout(False) skips an immediate pass, and the explicit PerformLayout then lays
        ' everything out once.
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private Sub HandleResize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Every resize puts the splitters back to the stored distances for the current screen
        ' size, if those fit.
        Me.ApplyDividerPositions()
    End Sub

    Private Sub HandleFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Closing is cancelled exactly when CloseApplication returns False.
        e.Cancel = Not AppSession.CloseApplication(False)
    End Sub

    Public Sub HandleFormShown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' View settings are loaded once the form is first displayed.
        Me.LoadViewSettings()
    End Sub

End Class
