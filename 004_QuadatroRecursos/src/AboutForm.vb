' Fills an about box from assembly metadata and licensing data, and lets the user reactivate the
' license, open two web links, or save a support value and quit. Form_Load sets every label. After
' a successful login, the activation handler calls Form_Load again so the labels and license text
' show the new state. Both link handlers go through AbrirSite.
#Region " Imports "

Imports System.IO

#End Region

Partial Public NotInheritable Class AboutForm

#Region " Sobrecargas "

    Public Sub New()
        Me.InitializeComponent()
    End Sub

#End Region


#Region " Eventos "

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Icon = ResourceLoader.LoadIcon("005-information-circle-128.ico", 0)

        'Variaveis
        Dim pChaveSiteEmpresa As String = String.Empty
        Dim pChaveSiteSistema As String = String.Empty

        ' The support object exists only to read both site addresses, with False passed to each
        ' getter.
        With New NORRARA.Licencas.Suporte(AppSession.Session.FeatureFlags.myc(), NORRARA.Licencas.Lorrania.Sistemas.Quadatro)
            pChaveSiteEmpresa = .SiteEmpresa(False)
            pChaveSiteSistema = .SiteSistema(False)
        End With
        'Organizar a String
        Me.CopyrightLabel.Text = Replace(Me.CopyrightLabel.Text, "Copyright &# 169 João Exemplo 2011-2013", My.Application.Info.Copyright)

        'Carregar Informações do Sistema
        Me.CompanyLink.Text = pChaveSiteEmpresa                                                                 'Site da Empresa
        Me.SystemLink.Text = pChaveSiteSistema                                                                  'Site do Sistema

        ' With no assembly title, the file name without extension is used and the description
        ' label keeps its designer text.
        If Not My.Application.Info.Title = String.Empty Then
            Me.TitleLabel.Text = My.Application.Info.Title                                                      'Título do Sistema
            Me.DescriptionLabel.Text = My.Application.Info.Description                                           'Descrição do Sistema
        Else
            Me.TitleLabel.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)  'Título Herdade do Aplicativo
        End If
        Me.Text = Me.TitleLabel.Text

        Dim DadosVersao = My.Application.Info.Version                                                           'Versão do Sistema
        Me.VersionLabel.Text = String.Format(Me.VersionLabel.Text, DadosVersao.Major, DadosVersao.Minor, DadosVersao.Revision)

        'Carregar Logotipo do Sistema
        Me.LogoPicture.BackgroundImage = ResourceLoader.LoadImage("LogoTipo_NORRARA.jpg", 0)
        Me.LogoPicture.BackgroundImageLayout = ImageLayout.Center

        'Licensiamento do Sistema
        Me.BuildLabel.Visible = True
        Me.BuildLabel.Text = "Empresa Licenciada: " & AppSession.Session.FeatureFlags.myh()

        'Carregar Info
        Call Me.CarregarInformação()

    End Sub

    Private Sub CarregarInformação()
        Me.LicenseTextBox.Text = AppSession.Session.FeatureFlags.myc(True)
        ' Putting the caret at 0 keeps the start of a long license text in view.
        Me.LicenseTextBox.SelectionStart = 0
    End Sub

    Private Sub Fechar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub ActivateButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActivateButton.Click
        ' Only a True result here leads to the second login pass with False and to the refreshes
        ' below; otherwise nothing changes.
        If AppSession.RunLoginLoop(True, False) Then
            AppSession.RunLoginLoop(False, False)
            My.Forms.MainForm.RefreshAboutInfo()
            My.Forms.MainForm.RefreshTree(False)

            Call Me.CarregarInformação()
            Call Me.Form_Load(Me, New EventArgs)
        End If
    End Sub

    Private Sub SystemLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SystemLink.LinkClicked
        Call Me.AbrirSite(Me.SystemLink.Text)
    End Sub

    Private Sub CompanyLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CompanyLink.LinkClicked
        Call Me.AbrirSite(Me.CompanyLink.Text)
    End Sub

    Private Sub AbrirSite(ByVal site As String)
        Try
            ' The label holds a bare host, so the scheme is prepended, and any exception from
            ' launching is discarded.
            Process.Start("http://" & site)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SupportButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupportButton.Click
        ' The value is saved and the message shown before the application closes with False.
        AppSession.Session.FieldValues.SaveValue("Empresa Exemplo", "suporte.example", "suporte.example/Board.aspx", True)
        Call NORRARA.Geral.MsgBox("Sincronizar informações.", MsgBoxStyle.Information, String.Empty)
        AppSession.CloseApplication(False)
    End Sub

#End Region

End Class
