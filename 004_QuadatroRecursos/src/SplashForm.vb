''' <summary>
''' On load, sets the form's icon and its panel background from cached resource strings, and titles
''' the window with the application title, or with the assembly file name without extension when
''' that title is empty.
''' </summary>
Public NotInheritable Class SplashForm

    Private Sub SplashForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1275812688), 0)
        Dim _WindowTitle As String = String.Empty
        If AppHost.AppInfo.Info.Title <> String.Empty Then
            _WindowTitle = AppHost.AppInfo.Info.Title
            Dim _Description As String = AppHost.AppInfo.Info.Description 'No used yet
        Else
            _WindowTitle = System.IO.Path.GetFileNameWithoutExtension(AppHost.AppInfo.Info.AssemblyName)
        End If
        Me.Text = _WindowTitle
        ContentPanel.BackgroundImage = ResourceLoader.LoadImage(StringResources.GetCachedString(1275812701), 0)

    End Sub

End Class
