Partial Public Class MainForm

    ''' <summary>
    ''' More names under which group 4's screens ask the main window to rebuild its list of open
    ''' windows and select one (caption, form name, skip refresh); they hand on to RefreshAndSelectWindow.
    ''' </summary>
    Public Sub UpdateEntry(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub Track(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub SaveWindowPosition(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RegisterView(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RegisterForm(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RefreshWindowMenu(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RefreshWindowList(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub ConfigTitulo(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Overloads Sub Update(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

End Class
