' Validates, confirms and saves a stock entry link, then reloads the form. SaveRecord first checks
' that a CONTABLOCO row matches three key text fields. It then updates ENTRADAESTOQUE on that same
' row, and in every mode except "Incluir" it also saves the base records. The refresh handler only
' recomputes totals.
Partial Public NotInheritable Class ItemSelectionForm

    Inherits System.Windows.Forms.Form

    ' Altera / Inclui
    Private Sub SaveRecord()

        ' Quotes in the text key are doubled so they stay inside the string literal. Val turns
        ' empty or non-numeric fields into 0, so a query is still built and simply finds no row.
        If Not AppSession.GetDatabase().TBRegistroExiste("CONTABLOCO", "CODIGO = """ & Val(Me.GetVisualTextBox05().Text) & """ AND CODIGORATEIO = """ & Replace(Me.GetVisualTextBox04().Text, """", """""") & """ AND CODIGOENTRADAESTOQUE = " & Val(Me.GetVisualTextBox01().Text), True, "Erro ao importar do pedido.") Then
            NORRARA.Geral.MsgBox("Código do bem acabado inválido !", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Not NORRARA.Geral.MsgBox_Pergunta("Confirma o Lançamento no Sistema?", MsgBoxStyle.OkOnly) Then
            Exit Sub
        End If

        ' The filter matches the existence check, so the row updated is the one just verified.
        If Not AppSession.GetDatabase().TBAlteraRegistro("CONTABLOCO", "ENTRADAESTOQUE", "CODIGO = """ & Val(Me.GetVisualTextBox05().Text) & """ AND CODIGORATEIO = """ & Replace(Me.GetVisualTextBox04().Text, """", """""") & """ AND CODIGOENTRADAESTOQUE = " & Val(Me.GetVisualTextBox01().Text), True) Then
            NORRARA.Geral.MsgBox("Erro ao remover referência anterior !", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' In "Incluir" mode the form only reloads. Otherwise the success message shows only if
        ' SaveBaseRecords returns True.
        If Me.GetTextBox01().Text <> "Incluir" Then
            If Me.SaveBaseRecords(True) Then
                Me.LoadRecord()
                NORRARA.Geral.MsgBox("Lançamento efetuado com sucesso !", MsgBoxStyle.Information)
            End If
        Else
            Me.LoadRecord()
        End If

    End Sub

    Private Sub HandleRefreshClick(ByVal sender As Object, ByVal e As System.EventArgs)

        RecalculateTotals() ' SOMA/CALCULA AS LINHAS

    End Sub

End Class
