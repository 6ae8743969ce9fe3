''' <summary>
''' A Windows form that maintains rows of table TbTipdemarc, each keyed by an integer Codigo and
''' holding Nome and Observacoes. Each change to the code box runs PreencheCampos, which loads the
''' matching row into the description and notes boxes or clears them. The new-code, navigation and
''' lookup buttons work by writing that box, so they all end in this load. Save and delete check
''' access first, disable the form during the database call, and then signal the status flag from
''' the outcome and the flag's earlier gray state. Initialize runs its setup once unless forced, and
''' it ends by generating a fresh code.
''' </summary>
Public NotInheritable Class RecordEntryForm
#Region " Variaveis "
#Region " Privadas "
   ''' <summary>
   ''' Set by Initialize so that later calls without Forcar do nothing; nothing here resets it.
   ''' </summary>
   Private ZeObjetoJaInicializado As Boolean
#End Region
#End Region

#Region " Construtor "

   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub
#End Region

#Region " Manipuladores de evento Form "
   Private Sub SelecionaRegistro(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListButton.Click
      ' The code text goes through Val, so non-numeric text becomes 0 and "12abc" becomes 12; the
      ' selection list opens only when that code already exists.
      If AppSession.GetDatabase().TBRegistroExiste("TbTipdemarc", "Codigo = " & CStr(Val(CodeBox.Text)), True, "Codigo") = False Then
         Dim ctlFoco As Control
         NORRARA.Geral.MsgBox("Preenchímento obrigatório!", MsgBoxStyle.Exclamation, String.Empty)
         ' The box is passed through a Control variable and cast back afterwards, so CodeBox holds
         ' whatever Foco leaves in that variable.
         ctlFoco = CodeBox
         NORRARA.Visual.Forms.Foco(ctlFoco, True, True)
         CodeBox = CType(ctlFoco, NORRARA.Visual.TextBox)
         Exit Sub
      Else
         ' Lists every code except the current one; the cached resource string is appended
         ' straight after the WHERE condition.
         Dim SQLStr As String = "SELECT TbTipDemarc.Codigo, TbTipDemarc.Nome As Demarcação, " & _
                                "TbTipDemarc.Observacoes, TbTipDemarc.DtCad AS Data_do_Cadastro  " & _
                                "FROM TbTipDemarc WHERE Codigo <> " & CStr(Val(CodeBox.Text)) & StringResources.GetCachedString(1277094479)

         Dim FormSelecao As New NORRARA.Visual.Telas.frmSelecionar
         FormSelecao.Hide()

         'Propriedades da grade
         FormSelecao.ConfiguraForm("Códigos", "Selecione o Campo que será usado no Demarc. de Terras do código " & CStr(Val(CodeBox.Text)) & " para o código " & DescriptionBox.Text & ".", True, False)
         FormSelecao.GridSelecao.ClearRows()
         FormSelecao.GridSelecao.ClearCols()
         ' Column headings are declared in the same order as the four columns of the SELECT.
         FormSelecao.GridSelecao.SetCol("Codigo", String.Empty, NORRARA.Visual.TiposDados.Numero, True, 0, False, Nothing, False)
         FormSelecao.GridSelecao.SetCol("Demarcação:", String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
         FormSelecao.GridSelecao.SetCol("Observações", String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
         FormSelecao.GridSelecao.SetCol("Data do Cad.", "PT-BR|" & ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.Data, True, 0, False, Nothing, False)
         FormSelecao.GridSelecao.AllowInsertRemoveRows = False

         FormSelecao.GridSelecao.ClearRows()
         ' The database object is read into a local for AddSql and then stored back in the
         ' session.
         Dim BaseDados As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
         FormSelecao.GridSelecao.AddSql(BaseDados, SQLStr, False, True, False)
         AppSession.SetDatabase(BaseDados)

         ' With no other codes the dialog is disposed without ever being shown.
         If FormSelecao.GridSelecao.Rows <= 0 Then
            FormSelecao.Dispose()
            FormSelecao = Nothing
            NORRARA.Geral.MsgBox("Não há outro código para selecionar.", MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
         End If
         FormSelecao.ShowDialog()

         FormSelecao.Dispose()
         FormSelecao = Nothing
      End If
   End Sub

   Private Sub ExcluiRegistro(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
      If AccessControl.CheckAccess("Codigo", StringResources.GetCachedString(1276644140), DialogMode.Exclusao, True, String.Empty, False) Then
         ' The form stays disabled through both deletes and the requery, and is re-enabled before
         ' the status is signalled.
         Me.Enabled = False

         Dim Retorno As String = String.Empty
         ' Rows in TbDemarc_1 with the same code are deleted only when this delete succeeds, and
         ' Retorno is cleared first so this call's message does not carry into the second.
         Dim Excluido As Boolean = AppSession.GetDatabase().TBApagaRegistro("TbTipdemarc", "Codigo = " & CStr(Val(CodeBox.Text)), True, True, False, "Codigo", String.Empty, Retorno)
         If Excluido Then
            Retorno = String.Empty
            AppSession.GetDatabase().TBApagaRegistro("TbDemarc_1", "Codigo = " & CStr(Val(CodeBox.Text)), False, True, True, "Codigo", String.Empty, Retorno)

            If AppSession.ActiveHandle IsNot Nothing Then AppSession.ActiveHandle.Requery()
         End If

         Me.Enabled = True

         ' Deleted gives DataAltera; a failure while the flag is gray gives Erro; any other
         ' failure gives DataInclu.
         If Excluido Then
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.DataAltera)
         ElseIf StatusFlag.IsGray Then
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Erro)
         Else
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.DataInclu)
         End If
      End If
   End Sub

   Private Sub SalvaRegistro(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
      If AccessControl.CheckAccess("Codigo", StringResources.GetCachedString(1276644140), DialogMode.Gravacao, True, String.Empty, False) Then
         Dim Campos As String() = New String() {"Codigo", "Nome"}
         Dim Gravado As Boolean
         Dim Controles As Object = New System.Windows.Forms.TextBox() {CodeBox, DescriptionBox}
         ' The field names and text boxes are paired by position: Codigo with CodeBox and Nome
         ' with DescriptionBox.
         If FormStateHelpers.ValidateRequiredFields(Campos, Controles, True) = False Then Exit Sub
         ' Rejects blank, zero, negative and non-numeric codes; for example, "abc" gives Val = 0.
         If Val(CodeBox.Text) <= 0 Then
            NORRARA.Geral.MsgBox("Código em branco!", MsgBoxStyle.Exclamation, String.Empty)
            Dim ctlFoco As Control = CodeBox
            NORRARA.Visual.Forms.Foco(ctlFoco, True, True)
            CodeBox = CType(ctlFoco, NORRARA.Visual.TextBox)
            Exit Sub
         End If

         Me.Enabled = False

         'Em uma inclusão, se o código já existir, gera um novo código sem carregar os campos do registro existente.
         If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste("TbTipdemarc", "Codigo = " & CStr(Val(CodeBox.Text)), True, "Codigo") Then
            LockButton.Checked = True
            Novo(NewButton, New System.EventArgs)
            LockButton.Checked = False
         End If

         Dim Retorno As String = String.Empty
         ' The code is written and matched as a number, so text such as "007" is saved and
         ' filtered as 7.
         Gravado = AppSession.GetDatabase().TBGravaRegistro("TbTipdemarc", New String() {"Codigo", "Nome", "Observacoes"}, _
                                New Object() {Val(CodeBox.Text), DescriptionBox.Text, NotesBox.Text}, _
                                "Codigo = " & CStr(Val(CodeBox.Text)), True, True, "TbTipdemarc", "Codigo", True, False, False, String.Empty, Retorno)
         If Gravado AndAlso AppSession.ActiveHandle IsNot Nothing Then
            ' CInt rounds a fractional Val, so "3.6" selects option 4.
            AppSession.ActiveHandle.SetOptionCod(CInt(Val(CodeBox.Text)), False)
         End If

         Me.Enabled = True

         ' Saved gives DataInclu; a failure while the flag is gray gives Erro; any other failure
         ' gives DataAltera.
         If Gravado Then
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.DataInclu)
         ElseIf StatusFlag.IsGray Then
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Erro)
         Else
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.DataAltera)
         End If
      End If
   End Sub

   Private Sub BtnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
      MoveRecord(NORRARA.Dados.TiposMov.Primeiro)
   End Sub

   Private Sub BtnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
      MoveRecord(NORRARA.Dados.TiposMov.Anterior)
   End Sub

   Private Sub BtnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
      MoveRecord(NORRARA.Dados.TiposMov.Proximo)
   End Sub

   Private Sub BtnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
      MoveRecord(NORRARA.Dados.TiposMov.Ultimo)
   End Sub

   ''' <summary>
   ''' All four navigation buttons share this method; TBMovimenta receives CodeBox itself along with
   ''' the current code's filter and the direction.
   ''' </summary>
   Private Sub MoveRecord(ByVal TipoMov As NORRARA.Dados.TiposMov)
      AppSession.GetDatabase().TBMovimenta("TbTipdemarc", "Codigo = " & CStr(Val(CodeBox.Text)), "Codigo", CodeBox, TipoMov, String.Empty, False, String.Empty)
   End Sub
#End Region

#Region " Manipuladores de evento de Controles "
   Private Sub Novo(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
      Dim Retorno As String = String.Empty
      ' Writing the new code raises TextChanged, so unless the lock is checked, PreencheCampos
      ' loads or clears the fields before this method continues.
      CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo("TbTipdemarc", "Codigo", String.Empty, False, True, False, String.Empty, Retorno)
      Dim ctlNovoFoco As Control = CodeBox
      NORRARA.Visual.Forms.Foco(ctlNovoFoco, True, True)
      CodeBox = CType(ctlNovoFoco, NORRARA.Visual.TextBox)
      ' Runs after the load triggered above, so Erro replaces whatever status PreencheCampos
      ' signalled.
      StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Erro)

   End Sub


   Private Sub SelecionaCampoCodigo(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
      FormStateHelpers.ShowLookupDialog("Codigo", CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Exata, String.Empty)
   End Sub

   Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      ' Sets the icon and registers the form as open before the one-time setup runs.
      Me.Icon = ResourceLoader.LoadIcon("LEMUREGE", 0)

      'Indica que o formulário atual está aberto
      AppHost.AppSession.MainWindow().Form_Aberto(Me.Text, Me.Name, False)

      'Códigos de inicialização unificados no método Initialize()
      Initialize(False)
   End Sub

   Private Sub FormClose(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
      'Indica que o formulário atual está fechado
      AppHost.AppSession.MainWindow().Form_Aberto(Me.Text, Me.Name, False)
      ' Disposes the form once it has closed.
      MyBase.Dispose()
   End Sub

   ''' <summary>
   ''' Passing Forcar as True repeats the setup, including generating a new code; otherwise the
   ''' setup runs only on the first call.
   ''' </summary>
   Public Sub Initialize(Optional ByVal Forcar As Boolean = False)
      If Forcar = True OrElse ZeObjetoJaInicializado = False Then
         ' The status flag is started before Novo is called, because Novo signals it.
         StatusFlag.Start(New System.Windows.Forms.Control() {CodeBox})
         ' Marks CodeBox as holding integers and links it to SearchButton.
         CodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, SearchButton, Nothing, 0, False)
         Novo(Nothing, Nothing)
         ZeObjetoJaInicializado = True
      End If
   End Sub

   Private Sub PreencheCampos(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
      Dim s As NORRARA.Dados.Recordset = Nothing
      ' When LockButton is checked, code changes leave the other fields untouched; SalvaRegistro
      ' relies on this.
      If LockButton.Checked = False Then

         ' The flag stays disabled while the fields are filled and is re-enabled once loading
         ' finishes.
         StatusFlag.Disabled = True
         'Preenche os campos
         Dim Response As String = String.Empty
         ' A positive result means a row matched the code. Its Nome and Observacoes fill the boxes
         ' and DataInclu is signalled; otherwise the boxes are emptied and DataAltera is
         ' signalled.
         If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM TbTipdemarc WHERE Codigo = " & CStr(Val(CodeBox.Text)), s, Response, True, String.Empty, False) > 0 Then

            DescriptionBox.Text = CStr(s.Value("Nome"))
            NotesBox.Text = CStr(s.Value("Observacoes"))
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.DataInclu)
         Else
            DescriptionBox.Text = String.Empty
            NotesBox.Text = String.Empty
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.DataAltera)
         End If

         s = Nothing
         StatusFlag.Disabled = False
      End If
   End Sub
#End Region

End Class
