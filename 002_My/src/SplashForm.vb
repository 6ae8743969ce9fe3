''' <summary>
''' Classe da tela de carregamento do projeto.
''' </summary>
Public NotInheritable Class SplashForm

    ''' <summary>
    ''' Função do evento de carregamento e inicialização da tela.
    ''' </summary>
    ''' <param name="sender">Objeto do tipo system.object</param>
    ''' <param name="e">Objeto do tipo EventArgs</param>
    Private Sub SplashForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = EmbeddedResources.LoadResourceIcon("iconeprojeto", 0)
        ' Start runs inside Load, before the form is first shown, and Close follows only after it
        ' returns.
        SyncEntry.Start()
        Me.Close()
    End Sub

End Class
