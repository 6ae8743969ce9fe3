Imports System.Windows.Forms

''' <summary>
''' Controles WinForms do 001 como as telas de 004 e 006 os usam.
''' </summary>
Public Class ControlesTests

    ''' <summary>Tela que entrega uma tecla ao seu KeyDown, como o Windows faz com KeyPreview.</summary>
    Private Class TelaComTecla
        Inherits Form
        Public Sub Tecla(k As Keys)
            Me.OnKeyDown(New KeyEventArgs(k))
        End Sub
    End Class

    ' Enter numa tela cujo botão OK está desabilitado (entrada inválida) não confirma a tela.
    <Fact>
    Public Sub ButtonOk_Desabilitado_EnterNaoConfirma()
        Using f As New TelaComTecla()
            Dim caixa As New System.Windows.Forms.TextBox()
            Dim ok As New NORRARA.Visual.ButtonOk()
            f.Controls.Add(caixa)
            f.Controls.Add(ok)
            f.KeyPreview = True
            Dim cliques As Integer = 0
            AddHandler ok.Click, Sub() cliques += 1
            f.Show()
            ' O botão liga o Enter da tela na primeira pintura.
            For i As Integer = 1 To 20
                Application.DoEvents()
            Next
            Assert.Equal(DialogResult.OK, ok.DialogResult)
            f.ActiveControl = caixa

            ok.Enabled = False
            f.Tecla(Keys.Enter)
            Assert.Equal(0, cliques)

            ok.Enabled = True
            f.Tecla(Keys.Enter)
            Assert.Equal(1, cliques)
        End Using
    End Sub

    ' No seletor de mês e ano, o mês escolhido fica (o dia vai para 1).
    <Fact>
    Public Sub DatePicker_MesEAno_GuardaOMesEscolhido()
        Using p As New NORRARA.Visual.DatePicker()
            p.Format = DateTimePickerFormat.Custom
            p.CustomFormat = "MM,yyyy"
            p.Value = New Date(2024, 3, 15)
            Assert.Equal(New Date(2024, 3, 1), p.Value)
        End Using
    End Sub

    ' Cabeçalho dos dados do gráfico (copiar/salvar dados): cada legenda uma vez, separadas, mesmo
    ' quando uma está dentro do título ou é a primeira nova de outra série.
    <Fact>
    Public Sub Grafico_DadosEmTexto_CabecalhoComTodasAsLegendas()
        Using g As New NORRARA.Visual.WinForms.Chart.Chart()
            g.Series.ChartTitle = "Vendas de Março"
            g.Series.Add("S0", "2024", String.Empty, System.Drawing.KnownColor.Blue,
                         New List(Of NORRARA.Visual.Chart.ChartPoint) From {
                             New NORRARA.Visual.Chart.ChartPoint() With {.Caption = "Fev", .Value = 1},
                             New NORRARA.Visual.Chart.ChartPoint() With {.Caption = "Março", .Value = 2}})
            g.Series.Add("S1", "2025", String.Empty, System.Drawing.KnownColor.Red,
                         New List(Of NORRARA.Visual.Chart.ChartPoint) From {
                             New NORRARA.Visual.Chart.ChartPoint() With {.Caption = "Abr", .Value = 3}})
            Dim linhas() As String = g.GetDataTable(vbTab).Split({vbCrLf, vbLf}, StringSplitOptions.None)
            Assert.Equal("Fev" & vbTab & "Março" & vbTab & "Abr", linhas(2))
        End Using
    End Sub

End Class
