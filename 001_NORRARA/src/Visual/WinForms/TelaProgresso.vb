Namespace Visual.WinForms

    ''' <summary>
    ''' Tela de progresso com duas barras: o PopUpProgress de Visual com os nomes BarraProgresso*.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class TelaProgresso
        Inherits NORRARA.Visual.PopUpProgress

        Public Sub New(Optional ByVal Owner As Form = Nothing)
            MyBase.New(Owner)
        End Sub

        Public Sub BarraProgressoInicializa(Optional ByVal Max As Integer = 100, Optional ByVal Status As String = "", Optional ByVal Title As String = "", Optional ByVal UpdateCursor As Boolean = True, Optional ByVal DisableOwnerForm As Boolean = True)
            Me.Show(Max, Status, Title, UpdateCursor, DisableOwnerForm)
        End Sub

        Public Sub BarraProgressoAtualiza(Optional ByVal Value As Integer = -1, Optional ByVal Status As String = "", Optional ByVal SumValue As Boolean = False)
            Me.Update(Value, Status, SumValue)
        End Sub

        Public Sub BarraProgressoFinaliza(Optional ByVal UpdateCursor As Boolean = True)
            Me.Hide(UpdateCursor)
        End Sub

        Public Sub BarraProgresso2Inicializa(Optional ByVal Max As Integer = 100, Optional ByVal Status As String = "")
            Me.Show2(Max, Status)
        End Sub

        Public Sub BarraProgresso2Atualiza(Optional ByVal Value As Integer = -1, Optional ByVal SumValue As Boolean = False, Optional ByVal Status As String = "")
            Me.Update2(Value, SumValue, Status)
        End Sub

        Public Sub BarraProgresso2Finaliza()
            Me.Hide2()
        End Sub

    End Class

End Namespace
