Partial Public Class MainForm

    ''' <summary>
    ''' More names under which group 7's screens ask the main window, on load and on close, to
    ''' rebuild its list of open windows (caption, form name, skip refresh); they hand on to
    ''' RefreshAndSelectWindow like gpe and Toggle.
    ''' </summary>
    Public Overloads Sub Refresh(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub UpdateWindowEntry(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub CarregaJanelas(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RegisterScreen(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub ResetFormTag(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub SetOpen(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub UpdateWindowMenu(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub UpdateTaskbarEntry(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub UpdateOpenWindows(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RegisterWindow(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RegisterOpenWindow(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub Histórico_Registrar(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub Form_Aberto(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub ConfiguraPermissoes(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub UpdatePanels(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub AtualizaListaJanelas(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub LogAccess(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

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
