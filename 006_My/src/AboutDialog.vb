Imports NORRARA.Licencas
Imports NORRARA.Visual.WinForms
Imports NORRARA

Public NotInheritable Class AboutDialog

    ''' <summary>
    ''' Fills the dialog from the application's assembly info, the support-site lookups and the
    ''' license text; the activation button runs it again later.
    ''' </summary>
    Private Sub Sobre_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = QUAVOTRA.ResLib.AppResLib.RecIcone("Sobre.ico")
        LabelCopyright.Text = Replace(LabelCopyright.Text, "{nome_empresa}", My.Application.Info.Copyright)
        ' The Suporte instance is used only to read the support address and is released straight
        ' away.
        Dim sup As New Suporte(AppRuntime.Config.aad.dh(), AppRuntime.Config.aad.bfw())
        LinkSupport.Text = sup.SiteSuporte(False)
        sup = Nothing
        Me.LinkQuadatro.Text = Suporte.SiteQuadatro(False, Suporte.TipoSite.cnPadrao)
        If My.Application.Info.Title <> String.Empty Then
            LabelTitle.Text = My.Application.Info.Title
            LabelDescription.Text = My.Application.Info.Description
        Else
            ' Without a title, the window shows the assembly file name and the description keeps
            ' its designer text.
            LabelTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        ' The caption follows the title label, whichever branch set it.
        Me.Text = LabelTitle.Text
        With My.Application.Info.Version
            Me.LabelVersion.Text = String.Format(Me.LabelVersion.Text, .Major, .Minor, .Revision)
        End With
        Me.PictureLogo.BackgroundImage = QUAVOTRA.ResLib.AppResLib.RecImagem("Sobre.png")
        Me.PictureLogo.BackgroundImageLayout = ImageLayout.Center
        AtualizaLicenca()
    End Sub

    Private Sub AtualizaLicenca()
        ' The license text is read again on each call, so after reactivation the box shows the
        ' current license.
        TextLicense.Text = AppRuntime.Config.aad.bfy(True)
        ' Moves the caret to the start of the license text.
        TextLicense.SelectionStart = 0
    End Sub

    Private Sub Fechar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub btCopiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonActivate.Click
        ' The main window and license are refreshed only when the login loop reports success.
        If LicenseManager.RunLoginLoop(True) Then
            AppHost.Instance().MainWindow().SetWindowCaption()
            AppHost.Instance().MainWindow().RefreshTree(False)
            AtualizaLicenca()
            Sobre_Load(Me, New System.EventArgs())
        End If
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkQuadatro.LinkClicked
        ' The browser opens whatever address the label currently shows.
        Geral.ExecutarCMD("iexplore.exe " & LinkQuadatro.Text, String.Empty, False, True)
    End Sub

    Private Sub lbLicenca_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSupport.LinkClicked
        Geral.ExecutarCMD("iexplore.exe " & LinkSupport.Text, String.Empty, False, True)
    End Sub

    Private Sub btSuporte_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSupport.Click
        ' The forum address is fetched with True, unlike the False used for the displayed link
        ' texts.
        Geral.ExecutarCMD(Suporte.SiteQuadatro(True, Suporte.TipoSite.cnForum), String.Empty, False, True)
    End Sub
End Class
