Partial Public Class ConsultaForm

    ''' <summary>
    ''' The parts of the screen FormHelpers.ApplyConsultaStatusStyle sets by name: "Alerta" (the
    ''' state message), "Info" (viewing the result), "Dados" (the result grid), "Legenda" (the list caption).
    ''' </summary>
    Public Function fn_PainelInformacoes(ByVal Nome As String) As Control
        Select Case Nome
            Case "Alerta" : Return EmptyStateLabel
            Case "Info" : Return ViewButton
            Case "Dados" : Return ResultGrid
            Case Else : Return ListCaption
        End Select
    End Function
End Class

Partial Public Class ConsultaForm2

    ''' <summary>Same parts as ConsultaForm's, under this screen's names.</summary>
    Public Function fn_PainelInformacoes(ByVal Nome As String) As Control
        Select Case Nome
            Case "Alerta" : Return lblSemDados
            Case "Info" : Return btnVisualizar
            Case "Dados" : Return grdConsulta
            Case Else : Return lblLista
        End Select
    End Function
End Class
