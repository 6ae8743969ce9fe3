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

Partial Public Class AuxiliaryQueryForm

    ''' <summary>
    ''' The same parts: StatusLabel and SelectionLabel carry lblSemDados' and lblLista's name and
    ''' text keys (735078861/735057595, 735059906/735057469).
    ''' </summary>
    Public Function fn_PainelInformacoes(ByVal Nome As String) As Control
        Select Case Nome
            Case "Alerta" : Return StatusLabel
            Case "Info" : Return PreviewButton
            Case "Dados" : Return ResultGrid
            Case Else : Return SelectionLabel
        End Select
    End Function
End Class

Partial Class brSalesAnalysis

    ''' <summary>
    ''' The same parts: lblConta carries lblSemDados' text key 735057595 (and its font, size and
    ''' grey), lblDataDeReq lblLista's 735057469 beside the column list.
    ''' </summary>
    Public Function fn_PainelInformacoes(ByVal Nome As String) As Control
        Select Case Nome
            Case "Alerta" : Return lblConta
            Case "Info" : Return cmdVisualizar
            Case "Dados" : Return lflexConta
            Case Else : Return lblDataDeReq
        End Select
    End Function
End Class
