' Added for 006_My (RepVendas): status bar and progress screen under the names its screens use.
Namespace Visual.WinForms

    ''' <summary>A status strip.</summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class StatusBar
        Inherits System.Windows.Forms.StatusStrip
    End Class

    ''' <summary>
    ''' The progress screen under the names 006 calls: two bars (main and secondary) shown over the
    ''' owner form; it hands on to Visual.PopUpProgress.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class TelaProgresso
        Private ReadOnly _progresso As NORRARA.Visual.PopUpProgress

        Public Sub New(ByVal Owner As System.Windows.Forms.Form)
            _progresso = New NORRARA.Visual.PopUpProgress(Owner)
        End Sub

        Public Sub BarraProgressoInicializa(ByVal Maximo As Integer, ByVal Status As String, ByVal Titulo As String, ByVal AtualizaCursor As Boolean, ByVal DesabilitaDono As Boolean)
            _progresso.Show(Maximo, Status, Titulo, AtualizaCursor, DesabilitaDono)
        End Sub

        Public Sub BarraProgressoAtualiza(ByVal Valor As Integer, ByVal Status As String, ByVal Somar As Boolean)
            _progresso.Update(Valor, Status, Somar)
        End Sub

        Public Sub BarraProgressoFinaliza(ByVal AtualizaCursor As Boolean)
            _progresso.Hide(AtualizaCursor)
        End Sub

        Public Sub BarraProgresso2Inicializa(ByVal Maximo As Integer, ByVal Status As String)
            _progresso.Show2(Maximo, Status)
        End Sub

        Public Sub BarraProgresso2Atualiza(ByVal Valor As Integer, ByVal Somar As Boolean, ByVal Status As String)
            _progresso.Update2(Valor, Somar, Status)
        End Sub

        Public Sub BarraProgresso2Finaliza()
            _progresso.Hide2()
        End Sub
    End Class
End Namespace
