Partial Public Class MainForm

    ''' <summary>
    ''' Names under which the report, query and print screens (group 6) ask the main window, on load and
    ''' on close, to rebuild its list of open windows; they hand on to RefreshAndSelectWindow.
    ''' </summary>
    Public Sub adcRecentes(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub AdicionaAcessoFixo(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub AdicionaMDI(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub AjustaFoco(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub Apply(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub AtualizarTela(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub GerenciaJanelas(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub GerenciaPosicaoTamanhoForm(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub GravaHistorico(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub LastSize(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub LimparLogDoForm(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub LogFormAccess(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub RegistraJanela(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub SaveLoadPreference(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub SetChildWindow(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub SetLocalRegValue(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub SetWindowState(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub SetFormInitState(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub AtualizaItensLista(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub Alocar_Programa(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub AdicionaFormLista(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    ''' <summary>The 16x16 images (PrinterSettingsForm's printer list).</summary>
    Public ReadOnly Property ImagenListItem16Nova As System.Windows.Forms.ImageList
        Get
            Return GetSmallImages()
        End Get
    End Property

    ''' <summary>The same 16x16 images under the name PrintOptionsDialog uses for its printer list.</summary>
    Public Function __n58fbb7e2d756d75d79ad2298() As System.Windows.Forms.ImageList
        Return GetSmallImages()
    End Function

End Class
