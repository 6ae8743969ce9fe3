' Names other screens use on the main window for its 16x16 images and its navigation tree, and four
' actions RecordEditorForm5's menu calls on it.
Partial Public Class MainForm

    ''' <summary>The 16x16 images (PrinterSettingsForm's printer list).</summary>
    Public ReadOnly Property ImagenListItem16Nova As System.Windows.Forms.ImageList
        Get
            Return GetSmallImages()
        End Get
    End Property

    ''' <summary>
    ''' Four main-window actions RecordEditorForm5's menu calls as event handlers; which of the main
    ''' window's actions they are is not known (the menu texts are hidden strings), so they fail.
    ''' </summary>
    Public Sub RunFirstOption(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotSupportedException("MainForm.RunFirstOption: the main-window action is not known")
    End Sub

    Public Sub RunSecondOption(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotSupportedException("MainForm.RunSecondOption: the main-window action is not known")
    End Sub

    Public Sub RunThirdOption(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotSupportedException("MainForm.RunThirdOption: the main-window action is not known")
    End Sub

    Public Sub RunFourthOption(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotSupportedException("MainForm.RunFourthOption: the main-window action is not known")
    End Sub

End Class
