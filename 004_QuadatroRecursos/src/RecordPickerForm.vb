' Lets the user pick a billing condition for one billing kind, then runs billing for a stored code
' through the session's oExPacote object. LoadItems must be called first: it saves the kind and
' code, fills the combo from CONDICAO_FORMA rows of that kind, and extends the caption. It then
' reselects the value last saved for that kind in the session logger. btSelecao_Click uses those
' saved fields and the form's inputs, and FormClosing saves the current choice under the same key
' that LoadItems reads.
Partial Public Class RecordPickerForm

  Private TipoFaturamento As ReportEngine.ReportKind
  Private Codigo As String

  Public Function LoadItems(ByVal p_Tipo As ReportEngine.ReportKind, ByVal Codigo As String, ByVal LimiteMaximo As Short) As Short

    Dim Rst As NORRARA.Dados.Recordset = Nothing

    Me.TipoFaturamento = p_Tipo
    Me.Codigo = Codigo
    ' Clamps the limit to the range 1 through 100 before showing it: 0 or a negative value gives
    ' 1, 250 gives 100, and 40 stays 40.
    Me.nudPeriodosAntecipado.Text = CStr(If(LimiteMaximo <= 100, If(LimiteMaximo > 0, LimiteMaximo, 1), 100))

    'Preenchendo a ComboBox
    Me.cmbCondicoes.Items.Clear()

    With AppSession.GetDatabase()
      ' The kind is joined into the query as its numeric value, and rows are read only when the
      ' call returns a positive count.
      If .TBExecutaSql("SELECT CDFP_TITULO_PADRAO AS TITULO FROM CONDICAO_FORMA WHERE CDFP_TIPO = " & Me.TipoFaturamento, Rst, String.Empty, True, String.Empty, False) > 0 Then
        While Not Rst.EOF
          Me.cmbCondicoes.Items.Add(Rst.Value("TITULO"))
          Rst.MoveNext()
        End While
      End If
    End With

    Rst = Nothing

    'Verificamos qual o tipo de Faturamento
    Select Case Me.TipoFaturamento
      Case ReportEngine.ReportKind.Faturamento_Total
        Me.Text &= " com Faturamento Total"
      Case ReportEngine.ReportKind.Faturamento_Etapa
        Me.Text &= " por Etapa Verificada"
      Case ReportEngine.ReportKind.Faturamento_Material
        Me.Text &= " na Entrada de Materiais"
      Case ReportEngine.ReportKind.Faturamento_Servico
        Me.Text &= " na Prestação de Serviços"
    End Select

    'Carrega o Último Faturamento Selecionado
    If Me.cmbCondicoes.Items.Count > 0 Then
      ' Val and then CStr reduce the saved text to its leading number, so a saved "12abc" is
      ' searched for as "12"; this matches how FormClosing stores the value.
      Me.cmbCondicoes.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.cmbCondicoes, CStr(Val(AppSession.Session.Logger.GetValue("Usuario", "Faturamento_" & Me.TipoFaturamento, False))), True, True, -1)
    End If

    'Retorna: Número de Itens na ComboBox
    LoadItems = CShort(Me.cmbCondicoes.Items.Count)
  End Function

  Private Sub btSelecao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSelecao.Click
    ' With no condition loaded there is nothing to bill with, so the user is warned and the shared
    ' package is never touched.
    If Me.cmbCondicoes.Items.Count <= 0 Then
      NORRARA.Geral.MsgBox("Para prosseguir com o Faturamento é necessário haver ao menos " & vbLf & _
                "um Cadastro de Condição de Faturamento aplicável ao tipo do Faturamento selecionado!", MsgBoxStyle.Exclamation, String.Empty)
      Exit Sub
    End If

    'Impede o Usuário de Deletar ou Alterar os dados do Faturamento sem ter a possibilidade de Cancelar
    Me.Enabled = False

    ' These steps run in order on the shared package: reset it, start an invoice from the leading
    ' number of the chosen condition text, then load by the code saved in LoadItems. The form
    ' stays disabled until all three calls return.
    AppHost.AppSession.oExPacote.Initialize(False)
    AppHost.AppSession.oExPacote.InicializaFatura(CStr(Val(Me.cmbCondicoes.Text)), 0, "Faturamento do Orçamento")
    AppHost.AppSession.oExPacote.LoadLabelsFromDatabase(Me.Codigo, CType(Val(Me.nudPeriodosAntecipado.Text), Int16), CShort(Val(Me.nudLimiteFatura.Text)), False, Me.cbFaturamentoAntecipado.Checked)

    AppHost.AppSession.oExPacote = Nothing
    Me.Enabled = True
  End Sub

  Private Sub RecordPickerForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    'Determina o Icone do Formulário
    Me.Icon = ResourceLoader.LoadIcon("ico_Fatura", 0)

    'Registra o Histórico do Formulário
    AppHost.AppSession.MainWindow.RegistraHistorico(Me.Text, Me.Name, False)
    'Inicializa o Formulário
    Me.Initialize()
  End Sub

  Private Sub RecordPickerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    'Registra o Histórico do Formulário
    AppHost.AppSession.MainWindow.RegistraHistorico(Me.Text, Me.Name, False)
    MyBase.Dispose()
  End Sub

  Private IniciadoComSucesso As Boolean
  'Inicializador do Formulário
  Public Sub Initialize(Optional ByVal force As Boolean = False)
    If force OrElse Not Me.IniciadoComSucesso Then
      Me.cmbCondicoes.Items.Clear()
      'Marca o Formulário como Inicializado com Sucesso
      Me.IniciadoComSucesso = True
    End If
  End Sub

  Private Sub RecordPickerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    'Salva a Ultima Forma de Pagamento
    AppSession.Session.Logger.SetValue("Usuario", "Faturamento_" & Me.TipoFaturamento, CStr(Val(Me.cmbCondicoes.Text)), True, False)
  End Sub
End Class
