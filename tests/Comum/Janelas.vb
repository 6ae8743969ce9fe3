' O que o programa mostra enquanto um teste roda (como tests/Quadatro.Tests/Janelas.vb).
Friend Module Janelas

    ''' <summary>
    ''' Roda a ação enquanto um timer fecha cada janela que ela abre (as caixas de mensagem são
    ''' modais: o laço delas roda o timer) e devolve os textos dessas janelas. Janelas já abertas
    ''' antes da ação (a tela em teste) ficam.
    ''' </summary>
    Public Function Caixas(acao As Action) As List(Of String)
        Dim vistas As New List(Of String)
        Dim antes As New List(Of System.Windows.Forms.Form)(System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)())
        Using relogio As New System.Windows.Forms.Timer() With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    For Each janela As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                        If antes.Contains(janela) Then Continue For
                        Dim texto As String = janela.Text
                        ' A caixa de mensagem do Mono desenha o texto (campo msgbox_text), sem controle.
                        Dim campo As System.Reflection.FieldInfo = janela.GetType().GetField("msgbox_text", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                        If campo IsNot Nothing Then texto &= " | " & CStr(campo.GetValue(janela))
                        For Each c As System.Windows.Forms.Control In janela.Controls
                            texto &= " | " & c.Text
                        Next
                        vistas.Add(texto)
                        janela.Close()
                    Next
                End Sub
            relogio.Start()
            acao()
            relogio.Stop()
        End Using
        Return vistas
    End Function

End Module
