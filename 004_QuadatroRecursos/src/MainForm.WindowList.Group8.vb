' Names the record, lookup and consulta screens (group 8) call on the main window when they open
' and close (caption, form name, skip refresh): each hands on to RefreshAndSelectWindow.
Partial Public Class MainForm

    Public Sub LogUsage(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub Like_Criar(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub AtualizaAcoesSystray(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RefreshFormList(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub InstanciaFormAtivo(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RegistraUsoPrograma(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub TelaAberta(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RegistraHistorico(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub SalvarPosicaoTela(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RegistraPainelLista(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub setWindowText(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub UpdateScreen(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub CarregaFormularioSubSisteAI(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub AddInfoServico(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub SalvarEstadoMenu(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub LogEventosVisuais(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub AtualizaMenuJanelas(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub PoeTitulo(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    ''' <summary>The navigation tree (RecordForm14 lists its nodes under this obfuscated name).</summary>
    Public Function __n9b67c7062544336af7ecbd2f() As System.Windows.Forms.TreeView
        Return GetNavigationTree()
    End Function

End Class
