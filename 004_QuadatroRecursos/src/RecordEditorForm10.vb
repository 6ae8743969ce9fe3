Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms

''' Tipos de Cliente e Fornecedor (TABTIPOCLIFOR)
Public NotInheritable Class RecordEditorForm10

    ''' <summary>
    ''' Nothing happens, not even an indicator change, unless the Excluir right on TBTIPOCLIFOR is
    ''' granted. Single quotes in the code are doubled, so A'B becomes 'A''B' in the filter.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Confirma a exclusão do registro
        If AccessControl.CheckAccess("TBTIPOCLIFOR", "Tipos de Cliente e Fornecedor", DialogMode.Excluir, True, String.Empty, False) Then
            ' Desabilita o Form
            Me.Enabled = False
            ' Exclui o Registro
            Dim sucesso As Boolean = AppSession.GetDatabase().TBApagaRegistro( _
                                    "TABTIPOCLIFOR", _
                                    "CODTIP = '" & Replace(CodeBox.Text, "'", "''") & "'", _
                                    True, _
                                    True, _
                                    False, _
                                    "E", _
                                    String.Empty, _
                                    String.Empty)
            ' ActiveHandle can be Nothing. Then only the grid refresh is skipped, and the delete
            ' result stands.
            If sucesso AndAlso AppSession.ActiveHandle IsNot Nothing Then
                ' Se foi excluido do banco de dados removerá deste formulário a
                ' entrada de dados referente ao mesmo no grid então chamando o
                ' método no form principal que recarrega o dataset e a grid.
                AppSession.ActiveHandle.vcz()
            End If
            ' Reabilita o form
            Me.Enabled = True
            ' indica operação e resultado
            StatusFlag.Signal(If(sucesso, _
                                InfoFlag.Flags.Falha, _
                                If(StatusFlag.IsGray, _
                                   InfoFlag.Flags.Aguardando, _
                                   InfoFlag.Flags.Sucesso)))
        End If ' segurança excluir (1)
    End Sub ' DeleteButton_Click

    ''' <summary>
    ''' Only the Incluir right is checked, whether or not the code already exists.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Confirma a gravação de inclusão
        If AccessControl.CheckAccess("TBTIPOCLIFOR", "Tipos de Cliente e Fornecedor", DialogMode.Incluir, True, String.Empty, False) Then
            ' Field names pair by position with the boxes in the next array, so CODTIP is checked
            ' against CodeBox and DESTIP against DescriptionBox. NotesBox stays optional.
            Dim camposRequeridos() As String = {"CODTIP", "DESTIP"}
            ' Order must match camposRequeridos. A new required field needs its box at the same
            ' index.
            Dim htb As Object = New System.Windows.Forms.TextBox() {CodeBox, DescriptionBox}
            ' The form is disabled only after validation passes, so a failed check leaves it
            ' usable.
            If FormStateHelpers.ValidateRequiredFields(camposRequeridos, htb, True) Then
                ' desabilita o form
                Me.Enabled = False
                ' grava o registro
                Dim sucesso As Boolean = AppSession.GetDatabase().TBGravaRegistro( _
                                         "TABTIPOCLIFOR", _
                                         New String() {"CODTIP", "DESTIP", "OBSTIP"}, _
                                         New String() {CodeBox.Text, DescriptionBox.Text, NotesBox.Text}, _
                                         "CODTIP = '" & Replace(CodeBox.Text, "'", "''") & "'", _
                                         True, _
                                         True, _
                                         "DESTIP", _
                                         "DESTIP", _
                                         True, _
                                         False, _
                                         False, _
                                         String.Empty, _
                                         String.Empty)
                ' amr receives the trimmed code, while the write used CodeBox.Text as typed.
                If sucesso AndAlso AppSession.ActiveHandle IsNot Nothing Then
                    ' Se foi inserido no banco de dados incluirá nesse form uma
                    ' linha com os dados da nova entrada para facilitar a 
                    ' localização pelo usuário no form então chamando o método 
                    ' no form principal que recarrega ou reordena e mostra o 
                    ' novo registro no formulário. 
                    AppSession.ActiveHandle.amr(Trim(CodeBox.Text), False)
                End If
                ' Reabilita o form
                Me.Enabled = True
                ' indica operação e resultado
                StatusFlag.Signal(If(sucesso, _
                                    InfoFlag.Flags.Sucesso, _
                                    If(StatusFlag.IsGray, _
                                       InfoFlag.Flags.Aguardando, _
                                       InfoFlag.Flags.Falha)))
            End If ' verifica campos obrigatórios (2)
        End If ' segurança incluir (3)
    End Sub ' SaveButton_Click

    ''' navegação por banco de dados
    Private Sub FirstButton_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles FirstButton.Click
        ' The four navigation buttons share MoveRecord and differ only in the TiposMov value.
        Me.MoveRecord(TiposMov.tmPrimeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles PreviousButton.Click
        Me.MoveRecord(TiposMov.tmAnterior)
    End Sub
    Private Sub NextButton_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles NextButton.Click
        Me.MoveRecord(TiposMov.tmProximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles LastButton.Click
        Me.MoveRecord(TiposMov.tmUltimo)
    End Sub

    ''' <summary>
    ''' The filter is built from the current code, quoted like the other filters. CodeBox is handed
    ''' over together with the key column CODTIP.
    ''' </summary>
    Private Sub MoveRecord(ByVal mov As TiposMov)
        ' Movimentação padrão. (4)     
        AppSession.GetDatabase().TBMovimenta( _
                            "TABTIPOCLIFOR", _
                            "CODTIP = '" & Replace(CodeBox.Text, "'", "''") & "'", _
                            "CODTIP", _
                            CodeBox, _
                            mov, _
                            String.Empty, _
                            False, _
                            String.Empty)
    End Sub

    ''' <summary>
    ''' Setting CodeBox to empty raises TextChanged only if it held text. If LockButton is
    ''' unchecked, the lookup then blanks description and notes. If CodeBox was already empty, no
    ''' event fires and those boxes keep their text. The indicator is forced to Aguardando after
    ''' that lookup.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles NewButton.Click
        ' Configura o textbox com a chave da tabela principal para valor vazio (5) 
        CodeBox.Text = String.Empty
        ' Passa o foco para a chave, validando o registro inexistente
        Foco(CodeBox, True, True)
        ' Inicia o indicador em modo cinza para mostrar que 
        ' nenhum registro está sendo editado no momento
        StatusFlag.Signal(InfoFlag.Flags.Aguardando)
    End Sub

    ''' <summary>
    ''' The lookup uses the access-control name TBTIPOCLIFOR, while SQL and writes use
    ''' TABTIPOCLIFOR.
    ''' </summary>
    Private Sub QuickSearchButton_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' executa a pesquisa
        FormStateHelpers.ShowLookupDialog("TBTIPOCLIFOR", CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

#Region "SuporteGUI"

    ''' <summary>
    ''' Initialize(False) does its setup only on the first call for this instance.
    ''' </summary>
    Private Sub RecordEditorForm10_Load(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles MyBase.Load
        ' Carrega o Ícone
        Me.Icon = ResourceLoader.LoadIcon("TIPOCF", 0)
        ' Adiciona a lista de forms da Política de Processamento de Dados
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        ' Inicializa os controles
        Me.Initialize(False)
    End Sub

    ''' <summary>
    ''' RefreshAndSelectWindow is called with the same arguments as on Load.
    ''' </summary>
    Private Sub RecordEditorForm10_FormClosed(ByVal sender As System.Object, _
                ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Atualiza a lista de forms da Política de Processamento de Dados
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        ' Libera o Form
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' This flag keeps repeated Initialize calls without force from restarting StatusFlag or
    ''' clearing the entered code.
    ''' </summary>
    Private inicializado As Boolean

    Public Sub Initialize(Optional ByVal force As Boolean = False)

        ' force=True repeats the setup and clears the form through NewButton_Click even after the
        ' first run.
        If force OrElse Not inicializado Then

            ' Inicia os botões de flag
            StatusFlag.Start(New System.Windows.Forms.Control() {CodeBox})

            ' Inicia o objeto que irá tratar do Pesquisar
            CodeBox.Configura(NORRARA.Visual.TiposDados.Numero, _
                              QuickSearchButton, _
                              Nothing, _
                              0, _
                              False)

            ' Inicia o controle para ficar vazio
            NewButton_Click(Nothing, Nothing)

            inicializado = True

        End If

    End Sub

#End Region ' SuporteGUI

#Region "BloqueioVisao"

    ''' Fornece uma visão do banco de dados.
    ''' A partir da chave pesquisada e dos valores contidos no 
    ''' formulário é elaborada uma consulta sql e pesquisado o 
    ''' banco de dados retornando um recordset para o método 
    ''' destino para ser processado.
    Private Sub CodeBox_TextChanged(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        ' cria o objeto de visão
        Dim RsInf As Recordset = Nothing

        ' verifica se o form está em modo de edição (2)
        If Not LockButton.Checked Then

            ' desliga a InfoFlag para evitar flickering (3)
            StatusFlag.Disabled = True

            ' pesquisa o banco de dados
            If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM TABTIPOCLIFOR WHERE CODTIP= '" _
                                              & Replace(CodeBox.Text, "'", "''") & "'", _
                                              RsInf, _
                                              String.Empty, _
                                              True, _
                                              String.Empty, _
                                              False) > 0 Then
                ' mostra os dados no Formulário
                ' Títulos e Utilidade
                DescriptionBox.Text = RsInf.Value("DESTIP")
                ' This branch runs only when TBExecutaSql returned a count above zero, so RsInf
                ' holds a row.
                NotesBox.Text = RsInf.Value("OBSTIP")
                ' indica a operação (1)
                StatusFlag.Signal(InfoFlag.Flags.Sucesso)
            Else
                ' limpa o formulário
                ' Títulos e Utilidade
                DescriptionBox.Text = String.Empty
                ' A result of zero or less, including for an empty code, blanks the dependent
                ' fields. No description is left over from the previous code.
                NotesBox.Text = String.Empty
                ' indica a operação (1)
                StatusFlag.Signal(InfoFlag.Flags.Falha)
            End If ' retorno de dados (4)

            ' indica final de transação (5)
            StatusFlag.Disabled = False

        End If ' edição (2)

    End Sub ' CodeBox_TextChanged

#End Region ' BloqueioVisao

End Class ' RecordEditorForm10
