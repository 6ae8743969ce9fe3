' What the program shows while a test runs.
Friend Module Janelas

    ''' <summary>
    ''' Runs the action while a timer closes every window the program opens (its message boxes are
    ''' modal: their loop runs the timer) and returns the texts those windows showed.
    ''' </summary>
    Public Function Caixas(acao As Action) As List(Of String)
        Dim vistas As New List(Of String)
        Using relogio As New System.Windows.Forms.Timer() With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    For Each janela As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                        Dim texto As String = janela.Text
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
