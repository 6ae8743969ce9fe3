' Edits one record of the TabColetor table, keyed by the numeric IDF field and carrying Nome and
' Descricao, through a Windows form with navigation, new, save, delete and lookup buttons. Any
' change to CodeBox's text reloads the other fields from the database unless LockButton is
' checked. The save path relies on that lock to swap in a fresh code without wiping what the user
' typed. StatusFlag shows the record state, and Gray marks a new, unsaved record.
Imports NORRARA.Geral
Imports NORRARA.Visual

Public NotInheritable Class RecordForm12

#Region "Atributos"

   ' Determina se já foram efetuados as configurações recorrentes para controles e outros itens do formulário.
   Private bConfigurado As Boolean

#End Region

#Region "Construtor e Destrutor"

   Public Sub New()
      InitializeComponent()
   End Sub

   Private Sub Form_Dispose(ByVal sender As Object,
                            ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
      ' Registra na tela do Início que este formulário foi fechado
      AppHost.AppSession.MainWindow().RegisterForm(Me.Text, Me.Name, False)

      MyBase.Dispose()
   End Sub

#End Region

#Region "Procedimentos dos Botões"

   '--------------------------------------------------------------------------------
   ' Apaga o registro da categoria selecionada
   Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
      If AccessControl.CheckAccess(PROJETO, MODULO, 2, True, String.Empty, False) Then
         Dim bRetorno As Boolean

         Me.Enabled = False

         ' The filter uses Val, so a non-numeric code such as "abc" becomes "IDF=0".
         bRetorno = AppSession.GetDatabase().TBApagaRegistro(
            TabColetor, "IDF=" & Val(CodeBox.Text), True, True, False, "ApagaColetor", String.Empty, String.Empty)
         If bRetorno Then
            ' After a successful delete, the open list (if any) is reloaded so the removed row
            ' disappears.
            If AppSession.ActiveHandle IsNot Nothing Then
               AppSession.ActiveHandle.ReloadList()
            End If
         End If

         Me.Enabled = True
         StatusFlag.Signal(If(bRetorno, InfoFlag.Flags.Err, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Ok)))
      End If
   End Sub

   '--------------------------------------------------------------------------------
   ' Grava o registro da categoria, nesta ordem de prioridade:
   ' 1 - Sendo um novo registro que ainda não foi gravado; ou
   ' 2 - Sendo um registro já gravado e alterado.
   Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
      If AccessControl.CheckAccess(PROJETO, MODULO, 1, True, String.Empty, False) Then
         ' Exige que a ID e o Nome estejam preenchidos.
         Dim lstCampos() As String = {"IDF", "Nome"}
         ' These controls pair by position with lstCampos: IDF goes with CodeBox, and Nome goes
         ' with DescriptionBox.
         Dim lstControles As Object = New System.Windows.Forms.TextBox() {CodeBox, DescriptionBox}

         If FormStateHelpers.ValidateRequiredFields(lstCampos, lstControles, True) Then
            ' Val turns "abc" into 0 and "-3" into -3, so both are rejected here. "12abc" becomes
            ' 12 and is accepted.
            If Val(CodeBox.Text) <= 0 Then
               NORRARA.Geral.MsgBox("Cód.Categoria Mov: inválido. Use um valor positivo e diferente de zero.",
                                 MsgBoxStyle.Exclamation, String.Empty)

               NORRARA.Visual.Forms.Foco(CodeBox, True, True)

               Exit Sub
            End If

            ' The form is disabled only after validation, so the early Exit Sub above leaves it
            ' enabled.
            Me.Enabled = False

            ' For a new record (Gray) whose code is already in the table, the code is replaced by
            ' a fresh one from NewButton_Click. LockButton is checked around that call so
            ' CodeBox_TextChanged does not overwrite the typed name and description. This branch
            ' leaves StatusFlag Gray.
            If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(TabColetor,
                                    "IDF=" & Val(CodeBox.Text), True, "VerificaIDF") Then

               LockButton.Checked = True
               NewButton_Click(NewButton, New EventArgs)
               LockButton.Checked = False

            End If

            ' Field names and values pair by position, so the three entries must stay in the same
            ' order.
            Dim lstCampos2() As String = {"IDF", "Nome", "Descricao"}
            Dim lstValores2() As Object = {Val(CodeBox.Text), DescriptionBox.Text, ObservationBox.Text}
            Dim bRetorno As Boolean

            bRetorno = AppSession.GetDatabase().TBGravaRegistro(
                  TabColetor, lstCampos2, lstValores2, "IDF=" & Val(CodeBox.Text),
                  True, True, "gravaColetor", "GravadoColetor", True, False, False, String.Empty, String.Empty)
            If bRetorno Then
               ' On success, the open list (if any) moves its selection to the saved code.
               If AppSession.ActiveHandle IsNot Nothing Then
                  AppSession.ActiveHandle.SelectItem(CInt(Val(CodeBox.Text)), False)
               End If
            End If

            Me.Enabled = True
            ' On failure, a new record stays Gray so it is still treated as unsaved.
            StatusFlag.Signal(If(bRetorno, InfoFlag.Flags.Ok, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Err)))
         End If
      End If
   End Sub

   Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FirstButton.Click
      Botao_Navega(0)
   End Sub

   Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviousButton.Click
      Botao_Navega(1)
   End Sub

   Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
      Botao_Navega(2)
   End Sub

   Private Sub LastButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LastButton.Click
      Botao_Navega(3)
   End Sub

   ''' <summary>
   ''' Each navigation handler passes an integer from 0 to 3, which converts implicitly to TiposMov.
   ''' The current code's filter and CodeBox are handed to TBMovimenta.
   ''' </summary>
   Private Sub Botao_Navega(ByVal nTipoMov As NORRARA.Dados.TiposMov)
      AppSession.GetDatabase().TBMovimenta(
         TabColetor, "IDF=" & Val(CodeBox.Text), "IDF", CodeBox, nTipoMov,
         String.Empty, False, String.Empty)
   End Sub

   Private Sub NewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewButton.Click
      ' Setting CodeBox.Text raises CodeBox_TextChanged, which clears or loads the other fields
      ' unless LockButton is checked.
      CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(TabColetor, "IDF", String.Empty, False, True, False, String.Empty, String.Empty)
      NORRARA.Visual.Forms.Foco(CodeBox, True, True)

      ' Gray is signalled last, after any reload triggered by the text change, so it marks the
      ' record as new.
      StatusFlag.Signal(InfoFlag.Flags.Gray)
   End Sub

   Private Sub QuickSearchButton_Click(sender As Object, e As EventArgs) Handles QuickSearchButton.Click
      FormStateHelpers.ShowLookupDialog(PROJETO, CodeBox, String.Empty, String.Empty, 0, String.Empty)
   End Sub

   Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
      Me.Icon = ResourceLoader.LoadIcon(ImageColetor, 0)

      ' Registra na tela do Início que este formulário foi carregado
      AppHost.AppSession.MainWindow().RegisterForm(Me.Text, Me.Name, False)

      '--------------------------------------------------------------------------------
      ' Inicializa o formulário
      Initialize()
   End Sub

#End Region

#Region "Métodos e Funções"

   '>-------------------------------------------------------------------------------<
   ' Resumo.: Prepara o formulário para receber eventos.
   '>
   Public Sub Initialize(Optional ByVal bForce As Boolean = False)
      ' Setup runs once per form instance unless bForce is True, so repeated calls do not
      ' reconfigure CodeBox.
      If bForce = True OrElse bConfigurado = False Then
         StatusFlag.Start(CodeBox)

         CodeBox.Configura(NORRARA.Visual.TiposDados.Numerico, QuickSearchButton, Nothing, 0, False)

         ' Prepara o form para a inserção de um novo registro.
         NewButton_Click(Nothing, Nothing)

         bConfigurado = True
      End If
   End Sub

   '--------------------------------------------------------------------------------
   ' Carrega as informações no formulário, em função do ID do processo.
   Private Sub CodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
      Dim rs As NORRARA.Dados.Recordset = Nothing

      If Not (LockButton.Checked) Then
         ' StatusFlag is disabled during the load and re-enabled afterwards. The Ok or Err signal
         ' below reflects whether a row was found.
         StatusFlag.Disabled = True

         ' A result above zero means a row exists for the code. Its Nome and Descricao fill the
         ' boxes, and otherwise both are cleared.
         If AppSession.GetDatabase().TBExecutaSql(SQL_Coletor & Val(CodeBox.Text), rs, String.Empty, True, String.Empty, False) > 0 Then
            DescriptionBox.Text = rs("Nome")
            ObservationBox.Text = rs("Descricao")

            StatusFlag.Signal(InfoFlag.Flags.Ok)
         Else
            DescriptionBox.Text = String.Empty
            ObservationBox.Text = String.Empty

            StatusFlag.Signal(InfoFlag.Flags.Err)
         End If

         rs = Nothing

         StatusFlag.Disabled = False
      End If
   End Sub

#End Region

End Class
