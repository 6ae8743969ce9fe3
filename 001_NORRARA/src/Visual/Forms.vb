Imports System.Windows.Forms
Imports NORRARA.Seguranca
Imports System.Collections.Generic

Namespace Visual
''' <summary>
''' Pacote de funções básicas para formulários.
''' </summary>
''' <remarks></remarks>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class Forms
    ''' <summary>
    ''' Atrasa a próxima instrução para que toda a Fila de Mensagens Windows seja processada.
    ''' <example>Exemplo: <code>DoEvents()</code></example>
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub DoEvents()
        ' Pending messages are processed here, including user input, so other event handlers can
        ' run before the caller continues.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Suspende o fluxo de código em um aplicativo multithread em um tempo especificado.
    ''' </summary>
    ''' <param name="SecondsToWait">O número de segundos que um thread será bloqueado.</param>
    ''' <example>Exemplo: <code>Sleep(5)</code></example>
    ''' <remarks></remarks>
    Public Shared Sub Sleep(ByVal SecondsToWait As Single)
        'Don't allow negative values
        If SecondsToWait > 0 Then
            ' Seconds are converted to milliseconds, e.g. 1.5 gives 1500. CInt rounds, so 0.0004
            ' gives 0, and values above about 2,147,483 seconds overflow CInt and throw. The
            ' calling thread is blocked, so on the UI thread the window stops repainting.
            Threading.Thread.Sleep(CInt(SecondsToWait * 1000))
        End If
    End Sub

    ''' <summary>
    ''' Altera a forma como o cursor é exibido em um objeto.
    ''' </summary>
    ''' <param name="Cursor">O Cursor a ser aplicado. Definir NULL restaurará o Cursor para o padrão.</param>
    ''' <param name="Tela">O Formulário, em referência, que vai proceder com a alteração do Cursor. Pode passar NULL.</param>
    ''' <example>Exemplo: <code>Cursor(Cursors.AppStarting, ref Me)</code></example>
    ''' <remarks></remarks>
    Public Shared Sub Cursor(Optional ByVal Cursor As System.Windows.Forms.Cursor = Nothing, Optional ByRef Tela As System.Windows.Forms.Form = Nothing)

        If Cursor Is Nothing Then
            ' Cursor.Current affects the cursor right now. Setting the form's Cursor as well keeps
            ' it while the mouse is over that form.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            If Tela IsNot Nothing Then
                Tela.Cursor = Cursors.Default
            End If
        Else
            System.Windows.Forms.Cursor.Current = Cursor
            If Tela IsNot Nothing Then
                Tela.Cursor = Cursor
            End If
        End If
        ' DoEvents lets the new cursor appear before the caller starts any blocking work.
        DoEvents()
    End Sub

    ''' <summary>
    ''' Exibe uma Tela de Nova Senha ao usuário.
    ''' </summary>
    ''' <param name="Senha">A Senha atual. Em cancelamento, a mesma é mantida.</param>
    ''' <param name="ComprimentoMinimo">Comprimento mínimo da nova Senha.</param>
    ''' <param name="ForcaMinima">Nível mínimo de Segurança aceitável.</param>
    ''' <returns>Um objeto boolean indicando o resultado da operação. Retorna TRUE se a Senha for definida X vezes, o numero de tentativas é alcançado ou a rotina foi cancelada pelo usuário. Retorna FALSE se a Senha for definida com sucesso.</returns>
    ''' <remarks></remarks>
    Public Shared Function NovaSenha(ByRef Senha As String, Optional ByVal ComprimentoMinimo As Integer = 0, Optional ByVal ForcaMinima As Senhas.NiveisForcaSenha = Senhas.NiveisForcaSenha.EmBranco, Optional ByVal Titulo As String = "Nova Senha", Optional ByVal Descricao As String = "Digite sua Nova Senha") As Boolean
        Dim Tela As New PasswordChangeForm
        Dim Retorno = Tela.AskNewPassword(Titulo, Descricao, Senha, ComprimentoMinimo, ForcaMinima)
        ' The dialog is disposed once its result is held in a local, and the result is then
        ' returned.
        Tela.Dispose()
        Return Retorno
    End Function

    ''' <summary>
    ''' Exibe uma Tela de Login simples ao usuário.
    ''' </summary>
    ''' <param name="Usuario">O nome ou Email do Usuário.</param>
    ''' <param name="Senha">A Senha de acesso.</param>
    ''' <param name="Titulo">Opcional. Título da Tela.</param>
    ''' <param name="Descricao">Opcional. Descrição de uso.</param>
    ''' <returns>Um objeto boolean indicando o resultado da operação. Retornará TRUE se as informações forem enviadas ou FALSE se cancelada pelo usuário.</returns>
    ''' <remarks></remarks>
    Public Shared Function Liberar(ByRef Usuario As String, ByRef Senha As String, Optional ByVal Titulo As String = "Acesso", Optional ByVal Descricao As String = "Digite seu usuário e senha") As Boolean
        Dim Tela As New CredentialsDialog
        Dim Retorno = Tela.ShowLogin(Titulo, Descricao, Usuario, Senha)
        Tela.Dispose()
        Return Retorno
    End Function

    ''' <summary>
    ''' Exibe uma Tela com a possibilidade de ter um item selecionado.
    ''' </summary>
    ''' <param name="Titulo">A Legenda exibida no Título da jenalar.</param>
    ''' <param name="Descricao">A Legenda exibida acima da combo.</param>
    ''' <param name="Lista">Os dados que devem ser listados para escolha.</param>
    ''' <param name="Retorno">Uma propriedade de referência que irá apontar o Item escolhido. O Retorno por referência é mais seguro neste caso.</param>
    ''' <param name="RetornoIndex">Uma propriedade de referência que irá apontar a posição do item selecionado. O Retorno por referência é mais seguro neste caso.</param>
    ''' <param name="TamanhoTela">Este parâmetro serve para definir a largura e altura da Janela.</param>
    ''' <returns>Um objeto boolean indicando o resultado da operação. Retorna TRUE se a operação foi confirmada ou FALSE se restaurada pelo usuário.</returns>
    ''' <remarks></remarks>
    Public Shared Function EscolherItem(Titulo As String, Descricao As String, Lista As String(), Optional ByRef Retorno As String = "", Optional ByRef RetornoIndex As Integer = 0, Optional ByVal TamanhoTela As Size = Nothing) As Boolean
        Dim Tela As New ItemPickerDialog

        Tela.DefinirTextos(Titulo, Descricao)

        ' Lista must not be Nothing, because both the loop and Length dereference it. An empty
        ' array leaves nothing selected.
        For Each x In Lista
            Tela.AdicionarItem(x)
        Next

        If Lista.Length > 0 Then
            Tela.ckEscolher.SelectedIndex = 0
        End If

        ' A default Size is (0, 0), so the dialog keeps its designed size unless both dimensions
        ' are positive. MinimumSize stops the user shrinking it below the requested size.
        If TamanhoTela.Width > 0 AndAlso TamanhoTela.Height > 0 Then
            Tela.MinimumSize = TamanhoTela
            Tela.Size = TamanhoTela
            MoveForm(CType(Tela, System.Windows.Forms.Form), TamanhoTela)
        End If

        Tela.ShowDialog()

        ' The confirmation and the chosen item are read before Dispose, while the dialog still
        ' exists. On cancel, Retorno is "" and RetornoIndex is -1.
        Dim Confirmado As Boolean = Tela.FoiConfirmado()
        If Confirmado Then
            Retorno = Tela.ItemEscolhido()
            RetornoIndex = Tela.IndiceEscolhido()
        Else
            Retorno = String.Empty
            RetornoIndex = -1
        End If
        Tela.Dispose()
        Tela = Nothing
        Return Confirmado
    End Function

    ''' <summary>
    ''' Exibe uma Tela para Digitação ao usuário.
    ''' </summary>
    ''' <param name="Titulo">A Legenda exibida no Título da Janela.</param>
    ''' <param name="Descricao">Legenda descritiva da ação e uso.</param>
    ''' <param name="Retorno">A String retornada.</param>
    ''' <param name="MaxLength">Tamanho máximo.</param>
    ''' <param name="TipoDados">Tipo de dado a ser inserido.</param>
    ''' <param name="CaracterEspecialPermitir">Opcional. Lista de Caracteres Especiais permitidos. Para aceitar mais de um caracter, digite todos eles juntos.</param>
    ''' <param name="ModoSenha">Opcional. Aplica um padrão de asterisco na digitação para ocultação de dados.</param>
    ''' <returns>Um objeto boolean indicando o resultado da operação. Retorna TRUE se a String foi definida ou FALSE se descartada.</returns>
    ''' <example>Exemplo: <code>Variável = InputBox(Titulo, Descricao, "", MaxLength, TipoDados, CaracterEspecialPermitir)</code></example>
    ''' <remarks></remarks>
    Public Shared Function Digitar(Titulo As String, Descricao As String, ByRef Retorno As String, Optional ByVal MaxLength As Integer = 10, Optional ByVal TipoDados As TiposDados = TiposDados.Inteiros, Optional ModoSenha As Boolean = False, Optional ByVal CaracterEspecialPermitir As String = "") As Boolean
        Dim Tela As New InputDialog
        Dim FoiInserido = Tela.ShowPrompt(Titulo, Descricao, Retorno, MaxLength, TipoDados, ModoSenha, CaracterEspecialPermitir)
        Tela.Dispose()
        Return FoiInserido
    End Function

    ''' <summary>
    ''' Exibe uma Tela de Localizar e Substituir.
    ''' </summary>
    ''' <param name="ProcurarPor">Contém à expressão à localizar.</param>
    ''' <param name="SubstituirPor">Contém à expressão à substituir.</param>
    ''' <param name="ModoSubstituir">Define se a Tela deve abrir em modo de Substituição.</param>
    ''' <param name="PalavraInteira">Determina se a localiação deve ser feita apenas com palavras exatas.</param>
    ''' <param name="CaseSensitive">Determina se a localização deve levar em consideração diferenças entre maiúsculas e minúsculas.</param>
    ''' <param name="SubstituirTodos">Determina se deve substituir todos os resultados automaticamente.</param>
    ''' <param name="ProcurarEm">Array de opções onde deve ser feita a pesquisa. O primeiro parâmetro de ItemCheck PRECISA SER O NOME DO COMPONENTE, caso contrário será ignorado.</param>
    ''' <param name="Titulo">Opcional. Título da Janela.</param>
    ''' <param name="ForcarSubstituirTodos">Opcional. Determina se deve desabilitar o botão de substituição único e substituir automaticamente todos os resultados.</param>
    ''' <returns>Um objeto boolean indicando o resultado da operação. Retorna TRUE se a Tela foi concluída com sucesso ou FALSE se cancelada pelo usuário.</returns>
    ''' <example>Exemplo: <code>bool FoiModificado = Localizar(Variável, "", false, TriState.False, TriState.False, TriState.True)</code></example>
    ''' <remarks></remarks>
    Public Shared Function Localizar(ByRef ProcurarPor As String, Optional ByRef SubstituirPor As String = "", Optional ByVal ModoSubstituir As Boolean = False, Optional ByRef PalavraInteira As TriState = TriState.UseDefault, Optional ByRef CaseSensitive As TriState = TriState.UseDefault, Optional ByRef SubstituirTodos As TriState = TriState.UseDefault, Optional ByRef ProcurarEm As ItemCheck() = Nothing, Optional ByVal Titulo As String = "", Optional ByVal ForcarSubstituirTodos As Boolean = False) As Boolean
        Dim Tela As New EntryEditDialog
        Dim Retorno = Tela.ShowEditor(ProcurarPor, SubstituirPor, ModoSubstituir, PalavraInteira, CaseSensitive, SubstituirTodos, ProcurarEm, Titulo, ForcarSubstituirTodos)
        Tela.Dispose()
        Return Retorno
    End Function

    ''' <summary>
    ''' Localiza uma String dentro de um Objeto ComboBox.
    ''' </summary>
    ''' <param name="ObjetoComboBox">Uma propriedade de referência para o objeto ComboBox que terá sua seleção alterada automaticamente.</param>
    ''' <param name="DadosLocalizar">O string à localizar na ComboBox.</param>
    ''' <param name="SomenteOsDoisPrimeirosCaracteres">Define se a pesquisa será efetuada apenas com os 2 primeiros caracteres de cada ítem da lista.</param>
    ''' <param name="BuscarComoNumeroInteiro">Força a comparação nos dois primeiros caracteres como Inteiros. Isto permite um número de caracteres irrestrito.</param>
    ''' <param name="ComecarNaPosicao">Define em qual posição da lista a pesquisa será iniciada.</param>
    ''' <returns>Um objeto integer com o Index onde o String foi localizado. Retorna -1 ou 0 se o valor não for encontrado.</returns>
    ''' <remarks></remarks>
    ''' <summary>
    ''' Index of the item of a ComboBox or ListBox given as Object (added for 004: its search form
    ''' keeps its choice lists in an Array); -1 for any other object.
    ''' </summary>
    Public Shared Function CallByName(ByVal Objeto As Object, ByVal DadosLocalizar As String, ByVal SomenteOsDoisPrimeirosCaracteres As Boolean) As Integer
        If TypeOf Objeto Is Windows.Forms.ComboBox Then
            Dim combo As Windows.Forms.ComboBox = DirectCast(Objeto, Windows.Forms.ComboBox)
            Return LocalizaItemCombo(combo, DadosLocalizar, SomenteOsDoisPrimeirosCaracteres)
        ElseIf TypeOf Objeto Is Windows.Forms.ListBox Then
            Dim list As Windows.Forms.ListBox = DirectCast(Objeto, Windows.Forms.ListBox)
            Return LocalizaItemCombo(list, DadosLocalizar, SomenteOsDoisPrimeirosCaracteres)
        End If
        Return -1
    End Function

    Public Shared Function LocalizaItemCombo(ByRef ObjetoComboBox As Windows.Forms.ComboBox, ByVal DadosLocalizar As String, Optional ByVal SomenteOsDoisPrimeirosCaracteres As Boolean = True, Optional ByVal BuscarComoNumeroInteiro As Boolean = True, Optional ByVal ComecarNaPosicao As Integer = -1) As Integer

        Dim BoLocalizado As Boolean = False
        Dim Temporaria As String
        Dim Line As Integer
        ' An out-of-range start falls back to 0. Items before a valid start are never examined,
        ' and the search does not wrap around.
        If ComecarNaPosicao < 0 OrElse ComecarNaPosicao > ObjetoComboBox.Items.Count - 1 Then ComecarNaPosicao = 0
        For Line = ComecarNaPosicao To ObjetoComboBox.Items.Count - 1
            Temporaria = String.Empty
            ' ItemText entries are compared by their Text; every other item goes through CStr.
            If TypeOf (ObjetoComboBox.Items(Line)) Is ItemText Then
                Temporaria = CType(ObjetoComboBox.Items(Line), ItemText).Text
            Else
                Temporaria = CStr(ObjetoComboBox.Items(Line))
            End If
            If SomenteOsDoisPrimeirosCaracteres Then
                If BuscarComoNumeroInteiro Then
                    BoLocalizado = (Val(Temporaria) = Val(DadosLocalizar))
                Else
                    ' Mid$ returns the whole string when it is shorter than 2 characters, so "A"
                    ' only matches "a" or "A".
                    BoLocalizado = (Trim(LCase(Mid$(Temporaria, 1, 2))) = Trim(LCase(Mid$(DadosLocalizar, 1, 2))))
                End If
            Else
                BoLocalizado = (Trim(LCase(Temporaria)) = Trim(LCase(DadosLocalizar)))
            End If
            If BoLocalizado Then Return Line
        Next
        ' A miss returns 0 whenever the combo has items, the same value as a match on the first
        ' item. Callers cannot tell the two apart by the return value alone.
        If ObjetoComboBox.Items.Count > 0 Then
            Return 0
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Localiza uma String dentro de um Objeto ComboBox.
    ''' </summary>
    ''' <param name="ObjetoComboBox">Uma propriedade de referência para o objeto ComboBox que terá sua seleção alterada automaticamente.</param>
    ''' <param name="DadosLocalizar">O string à localizar na ComboBox.</param>
    ''' <param name="SomenteOsDoisPrimeirosCaracteres">Define se a pesquisa será efetuada apenas com os 2 primeiros caracteres de cada ítem da lista.</param>
    ''' <param name="BuscarComoNumeroInteiro">Força a comparação nos dois primeiros caracteres como Inteiros. Isto permite um número de caracteres irrestrito.</param>
    ''' <param name="ComecarNaPosicao">Define em qual posição da lista a pesquisa será iniciada.</param>
    ''' <returns>Um objeto integer com o Index onde o String foi localizado. Retorna -1 ou 0 se o valor não for encontrado.</returns>
    ''' <remarks></remarks>
    Public Shared Function LocalizaItemCombo(ByRef ObjetoComboBox As Windows.Forms.ListBox, ByVal DadosLocalizar As String, Optional ByVal SomenteOsDoisPrimeirosCaracteres As Boolean = True, Optional ByVal BuscarComoNumeroInteiro As Boolean = True, Optional ByVal ComecarNaPosicao As Integer = -1) As Integer

        Dim Index As Integer
        Dim line As Integer
        Dim BoLocalizado As Boolean = False
        If ComecarNaPosicao < 0 Or ComecarNaPosicao > ObjetoComboBox.Items.Count - 1 Then ComecarNaPosicao = 0
        For line = ComecarNaPosicao To ObjetoComboBox.Items.Count - 1
            If SomenteOsDoisPrimeirosCaracteres Then
                If BuscarComoNumeroInteiro Then
                    ' Unlike the ComboBox overload, items are compared directly, with no ItemText
                    ' case.
                    BoLocalizado = (Val(ObjetoComboBox.Items(line)) = Val(DadosLocalizar))
                Else
                    BoLocalizado = (Trim(LCase$(Mid$(CStr(ObjetoComboBox.Items(line)), 1, 2))) = Trim(LCase(Mid$(DadosLocalizar, 1, 2))))
                End If
            Else
                BoLocalizado = (Trim(LCase$(CStr(ObjetoComboBox.Items(line)))) = Trim(LCase(DadosLocalizar)))
            End If
            If BoLocalizado Then
                Index = line
                GoTo retorno
            End If
        Next
        If ObjetoComboBox.Items.Count > 0 Then
            Index = 0
        Else
            Index = -1
        End If
retorno:
        Return Index

    End Function

    ''' <summary>
    ''' Localiza uma String dentro de um Objeto ToolStripComboBox.
    ''' </summary>
    ''' <param name="ObjetoComboBox">Uma propriedade de referência para o objeto ComboBox que terá sua seleção alterada automaticamente.</param>
    ''' <param name="DadosLocalizar">O string à localizar na ComboBox.</param>
    ''' <param name="SomenteOsDoisPrimeirosCaracteres">Define se a pesquisa será efetuada apenas com os 2 primeiros caracteres de cada ítem da lista.</param>
    ''' <param name="BuscarComoNumeroInteiro">Força a comparação nos dois primeiros caracteres como Inteiros. Isto permite um número de caracteres irrestrito.</param>
    ''' <param name="ComecarNaPosicao">Define em qual posição da lista a pesquisa será iniciada.</param>
    ''' <returns>Um objeto integer com o Index onde o String foi localizado. Retorna -1 ou 0 se o valor não for encontrado.</returns>
    ''' <remarks></remarks>
    Public Shared Function LocalizaItemCombo(ByRef ObjetoComboBox As Windows.Forms.ToolStripComboBox, ByVal DadosLocalizar As String, Optional ByVal SomenteOsDoisPrimeirosCaracteres As Boolean = True, Optional ByVal BuscarComoNumeroInteiro As Boolean = True, Optional ByVal ComecarNaPosicao As Integer = -1) As Integer

        Dim Index As Integer
        Dim Line As Integer
        Dim BoLocalizado As Boolean = False

        If ComecarNaPosicao < 0 Or ComecarNaPosicao > ObjetoComboBox.Items.Count - 1 Then ComecarNaPosicao = 0

        For Line = ComecarNaPosicao To ObjetoComboBox.Items.Count - 1
            If SomenteOsDoisPrimeirosCaracteres Then
                If BuscarComoNumeroInteiro Then
                    ' Items are compared through ToString, so the result depends on each item's
                    ' ToString override.
                    BoLocalizado = (Val(ObjetoComboBox.Items(Line).ToString) = Val(DadosLocalizar))
                Else
                    BoLocalizado = (Trim(LCase$(Mid$(ObjetoComboBox.Items(Line).ToString, 1, 2))) = Trim(LCase(Mid$(DadosLocalizar, 1, 2))))
                End If
            Else
                BoLocalizado = (Trim(LCase$(ObjetoComboBox.Items(Line).ToString)) = Trim(LCase(DadosLocalizar)))
            End If
            If BoLocalizado Then Index = Line : GoTo retorno
        Next
        If ObjetoComboBox.Items.Count > 0 Then
            Index = 0
        Else
            Index = -1
        End If
retorno:
        Return Index

    End Function

    ''' <summary>
    ''' Monta uma lista com as informações retornadas de uma Colecao.
    ''' Foi implementada para facilitar o uso de listas vindas de rotinas que tem como
    ''' retorno a Entidade TabelaGenerica
    ''' </summary>
    ''' <param name="objLista">Objeto Lista do formulario</param>
    ''' <param name="Colecao">Colecao com os dados a serem listadas</param>
    ''' <param name="AdicionarOpcaoTodos">Opcionalmente pode ser adicionada a criação de uma primeira opcao com o valor <Todos>.</Todos></param>
    ''' <param name="RotuloTodos">Texto dentro do parênteses da opção <Todos>, alterável.</Todos></param>
    ''' <remarks>Os campos utilizados na colecao são Rotulo como nome que será incluído na Lista
    ''' Este rotulos devem ser perfeitamente combinados com o que será utilizado para localizar.</remarks>
    Public Shared Sub MontaListaColecao(ByRef objLista As Windows.Forms.ComboBox,
                                        ByVal Colecao As Collections.IEnumerable,
                                        Optional ByVal AdicionarOpcaoTodos As Boolean = False,
                                        Optional ByVal RotuloTodos As String = "<Todos>")
        With objLista
            ' The list is disabled while it is cleared and refilled. Clear also drops any earlier
            ' selection.
            .Enabled = False
            .Items.Clear()
            ' The optional entry is added first, so it always sits at index 0.
            If AdicionarOpcaoTodos Then .Items.Add(RotuloTodos)
            ' Each element is converted to String, so an element that cannot be converted raises
            ' InvalidCastException. Colecao must not be Nothing.
            For Each line As String In Colecao
                .Items.Add(line)
            Next
            .Enabled = True
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' Monta uma lista com as informações retornadas de uma Colecao.
    ''' Foi implementada para facilitar o uso de listas vindas de rotinas que tem como
    ''' retorno a Entidade TabelaGenerica
    ''' </summary>
    ''' <param name="objLista">Objeto Lista do formulario</param>
    ''' <param name="Colecao">Colecao com os dados a serem listadas</param>
    ''' <param name="AdicionarOpcaoTodos">Opcionalmente pode ser adicionada a criação de uma primeira opcao com o valor <Todos>.</Todos></param>
    ''' <param name="RotuloTodos">Texto dentro do parênteses da opção <Todos>, alterável.</Todos></param>
    ''' <remarks>Os campos utilizados na colecao são Rotulo como nome que será incluído na Lista
    ''' Este rotulos devem ser perfeitamente combinados com o que será utilizado para localizar.</remarks>
    Public Shared Sub MontaListaColecao(ByRef objLista As Windows.Forms.ListBox,
                                        ByVal Colecao As Collections.IEnumerable,
                                        Optional ByVal AdicionarOpcaoTodos As Boolean = False,
                                        Optional ByVal RotuloTodos As String = "<Todos>")

        With objLista
            .Enabled = False
            .Items.Clear()
            If AdicionarOpcaoTodos Then .Items.Add(RotuloTodos)
            For Each line As String In Colecao
                .Items.Add(line)
            Next
            .Enabled = True
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Exibe ou Oculta um objeto TabPage de acordo com os parâmetros de definição.
    ''' <example>Exemplo: <code>ExibeTab(ref Menuprincipal, null, false, Index) </code></example>
    ''' </summary>
    ''' <param name="ObjetoTab">Objeto principal, associado à TabPage.</param>
    ''' <param name="Tab">TabPage que será adicionada ou removida.</param>
    ''' <param name="Exibir">Indica se a operação será uma adição ou uma remoção.</param>
    ''' <param name="Index">Indica a posição onde a TabPage será inserida, caso haja erro na inserção, é automaticamente adicionada ao final dos itens disponíveis.</param>
    ''' <remarks></remarks>
    Public Shared Sub ExibeTab(ByRef ObjetoTab As Windows.Forms.TabControl, ByRef Tab As System.Windows.Forms.TabPage, ByVal Exibir As Boolean, ByVal Index As Integer)
        ' Every exception, including a Nothing ObjetoTab or Tab, is swallowed, so a failed show or
        ' hide is silent.
        Try
            If Exibir Then
                ' Contains prevents the same page being inserted twice when it is already shown.
                If Not ObjetoTab.TabPages.Contains(Tab) Then
                    Try
                        ' Index equal to TabCount appends at the end, and larger values also
                        ' append. A negative index makes Insert throw, and the Catch then appends.
                        If Index <= ObjetoTab.TabCount Then
                            ObjetoTab.TabPages.Insert(Index, Tab)
                        Else
                            ObjetoTab.TabPages.Add(Tab)
                        End If
                    Catch
                        ObjetoTab.TabPages.Add(Tab)
                    End Try
                End If
            Else
                If ObjetoTab.TabPages.Contains(Tab) Then
                    ObjetoTab.TabPages.Remove(Tab)
                End If
            End If
            ' Reading Handle forces the native TabControl to be created if it does not exist yet;
            ' the value itself is unused.
            Dim tmp = ObjetoTab.Handle
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Oculta uma TabPage do seu objeto principal.
    ''' <example>Exemplo: <code>OcultaTab(ref Menuprincipal, null) </code></example>
    ''' </summary>
    ''' <param name="ObjetoTab">Objeto principal, associado à TabPage.</param>
    ''' <param name="Tab">TabPage que será removida.</param>
    ''' <remarks></remarks>
    Public Shared Sub OcultaTab(ByRef ObjetoTab As Windows.Forms.TabControl, ByRef Tab As System.Windows.Forms.TabPage)
        ExibeTab(ObjetoTab, Tab, False, 0)
    End Sub

    ''' <summary>
    ''' Exibe uma TabPage em seu objeto principal.
    ''' <example>Exemplo: <code>ExibeTab(ref Menuprincipal, null, Index) </code></example>
    ''' </summary>
    ''' <param name="ObjetoTab">Objeto principal, associado à TabPage.</param>
    ''' <param name="Tab">TabPage que será exibida.</param>
    ''' <param name="Index">Indica a posição onde a TabPage será inserida, caso haja erro na inserção, é automaticamente adicionada ao final dos itens disponíveis.</param>
    ''' <remarks></remarks>
    Public Shared Sub ExibeTab(ByRef ObjetoTab As Windows.Forms.TabControl, ByRef Tab As System.Windows.Forms.TabPage, ByVal Index As Integer)
        ExibeTab(ObjetoTab, Tab, True, Index)
    End Sub

    ''' <summary>
    ''' Define a propriedade de foco de um objeto Control para true ou false.
    ''' <example>Exemplo: <code>Foco(ref nome_controle, true)</code></example>
    ''' </summary>
    ''' <param name="Controle">Um Objeto Control, cujo foco será definido.</param>
    ''' <param name="ComFoco">Foco do Objeto Controle, True para Focado, False para Sem Foco.</param>
    ''' <param name="SelecionarTudo">Indica se o foco deve definir como selecionado todo String disponível no objeto Controle, caso ele tenha a propriedade Text.</param>
    ''' <remarks></remarks>
    Public Shared Sub Foco(ByRef Controle As Windows.Forms.Control, Optional ByVal ComFoco As Boolean = True, Optional ByVal SelecionarTudo As Boolean = True)
        Try
            ' The selection is set before focusing. Only TextBox controls get their text selected;
            ' any other control only receives focus.
            If SelecionarTudo Then
                If TypeOf (Controle) Is System.Windows.Forms.TextBox OrElse TypeOf (Controle) Is TextBox Then
                    Dim aux As System.Windows.Forms.TextBox = CType(Controle, System.Windows.Forms.TextBox)
                    aux.SelectionStart = 0
                    aux.SelectionLength = Controle.Text.Length
                End If
            End If
            If ComFoco Then
                ' DoEvents runs pending messages first, so the Select and Focus calls are not
                ' overridden by queued focus changes.
                DoEvents()
                Controle.Select()
                Controle.Focus()
                If TypeOf (Controle) Is Form Then
                    CType(Controle, Form).BringToFront()
                End If
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Move um Objeto TreeNode e todos seus subitens relativos para um TreeView ou Outro TreeNode.
    ''' <example>Exemplo: <code>MoverNode(this.treeView1.Node[0].Child, ref this.treeView1)</code></example>
    ''' </summary>
    ''' <param name="nodes">Objeto TreeNodeCollection, normalmente associado ao TreeView.</param>
    ''' <param name="lista">Passar como NULL para criar uma nova lista na memória ou passar por referência para uma lista já existente para ser aproveitada.</param>
    ''' <remarks></remarks>
    Public Shared Sub ListaNodes(ByRef nodes As System.Windows.Forms.TreeNodeCollection, ByRef lista As List(Of Windows.Forms.TreeNode))
        ' A Nothing list is replaced by a new one, and through ByRef the caller receives it. Nodes
        ' are added pre-order, each parent before its children.
        If lista Is Nothing Then lista = New List(Of Windows.Forms.TreeNode)
        For Each nd As System.Windows.Forms.TreeNode In nodes
            lista.Add(nd)
            ListaNodes(nd.Nodes, lista)
        Next
    End Sub

    ''' <summary>
    ''' Localiza o Nó Raiz para um TreeView ou Outro TreeNode.
    ''' <example>Exemplo: <code>
    ''' node = NodeRaiz(ref node)
    ''' </code></example>
    ''' </summary>
    ''' <param name="node">Objeto TreeNode, cuja raiz será localizada.</param>
    ''' <returns>Um objeto TreeNode com o Nó Raiz para o Nó Relativo.</returns>
    ''' <remarks></remarks>
    Public Shared Function NodeRaiz(ByRef node As System.Windows.Forms.TreeNode) As System.Windows.Forms.TreeNode
        ' Recursion depth equals the node's depth in the tree.
        If node.Parent Is Nothing Then Return node
        Return NodeRaiz(node.Parent)
    End Function

    ''' <summary>
    ''' Move um Objeto TreeNode para acima do seu nível.
    ''' <example>Exemplo: <code>MoverNodeAcima(ref treeView1.Node[0]) </code></example>
    ''' </summary>
    ''' <param name="node">Objeto TreeNode, cuja movimentação será processada.</param>
    ''' <remarks></remarks>
    Public Shared Sub MoverNodeAcima(ByRef node As System.Windows.Forms.TreeNode)
        Dim lt = node.Parent
        Dim tv = node.TreeView
        If lt IsNot Nothing Then
            Dim idx = lt.Nodes.IndexOf(node)
            If idx > 0 Then
                lt.Nodes.RemoveAt(idx)
                ' The node is removed before it is re-inserted, because a TreeNode cannot sit in
                ' two collections at once. Example: [A, B, C] moving C (idx 2) becomes [A, B],
                ' then insert at 1 gives [A, C, B]. The first node (idx 0) stays put.
                lt.Nodes.Insert(idx - 1, node)
            End If
        ElseIf (tv IsNot Nothing) AndAlso (tv.Nodes.Contains(node)) Then
            Dim idx = tv.Nodes.IndexOf(node)
            If idx > 0 Then
                tv.Nodes.RemoveAt(idx)
                tv.Nodes.Insert(idx - 1, node)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Move um Objeto TreeNode para abaixo do seu nível.
    ''' <example>Exemplo: <code>MoverNodeAbaixo(ref treeView1.Node[0]) </code></example>
    ''' </summary>
    ''' <param name="node">Objeto TreeNode, cuja movimentação será processada.</param>
    ''' <remarks></remarks>
    Public Shared Sub MoverNodeAbaixo(ByRef node As System.Windows.Forms.TreeNode)
        Dim lt = node.Parent
        Dim tv = node.TreeView
        If lt IsNot Nothing Then
            Dim idx = lt.Nodes.IndexOf(node)
            If idx < lt.Nodes.Count - 1 Then
                lt.Nodes.RemoveAt(idx)
                ' After RemoveAt the list is one shorter, so idx + 1 lands just after the former
                ' next sibling. Example: [A, B, C] moving A becomes [B, C], then insert at 1 gives
                ' [B, A, C]. The last node stays put.
                lt.Nodes.Insert(idx + 1, node)
            End If
        ElseIf (tv IsNot Nothing) AndAlso (tv.Nodes.Contains(node)) Then
            Dim idx = tv.Nodes.IndexOf(node)
            If idx < tv.Nodes.Count - 1 Then
                tv.Nodes.RemoveAt(idx)
                tv.Nodes.Insert(idx + 1, node)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Move um Objeto TreeNode para um nível acima do seu atual.
    ''' <example>Exemplo: <code>MoverNodeNivelAcima(ref treeView1.Node[0]) </code></example>
    ''' </summary>
    ''' <param name="node">Objeto TreeNode, cuja movimentação será processada.</param>
    ''' <remarks></remarks>
    Public Shared Sub MoverNodeNivelAcima(ByRef node As System.Windows.Forms.TreeNode)
        Dim lt = node.Parent
        If lt IsNot Nothing Then
            ' The node goes to the end of its grandparent's children, or to the tree's root level
            ' when its parent is a root. A root node (no parent) is left unchanged.
            lt = lt.Parent
            Dim tv = node.TreeView
            tv.Nodes.Remove(node)
            If lt Is Nothing Then
                tv.Nodes.Add(node)
            Else
                lt.Nodes.Add(node)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Move um Objeto TreeNode para um nível abaixo do seu atual.
    ''' <example>Exemplo: <code>MoverNodeNivelAbaixo(ref treeView1.Node[0]) </code></example>
    ''' </summary>
    ''' <param name="node">Objeto TreeNode, cuja movimentação será processada.</param>
    ''' <remarks></remarks>
    Public Shared Sub MoverNodeNivelAbaixo(ByRef node As System.Windows.Forms.TreeNode)
        ' The node becomes the last child of its previous sibling, or of its next sibling when it
        ' is first. An only child has no sibling and is left unchanged.
        Dim lt = node.PrevNode
        If lt Is Nothing Then
            lt = node.NextNode
            If lt Is Nothing Then Exit Sub
        End If
        Dim tv = node.TreeView
        tv.Nodes.Remove(node)
        If lt Is Nothing Then
            tv.Nodes.Add(node)
        Else
            lt.Nodes.Add(node)
        End If
    End Sub

    ''' <summary>
    ''' Verifica se um objeto TreeNode contém internamente um segundo objeto TreeNode.
    ''' </summary>
    ''' <param name="node1">Objeto TreeNode pai, no qual se deseja verificar a existência do objeto node2.</param>
    ''' <param name="node2">Objeto TreeNode filho, cuja existência em node1 será verificada.</param>
    ''' <returns>Um objeto Boolean indicando o resultado da verificação.</returns>
    ''' <remarks></remarks>
    Public Shared Function NodeContemNode(ByVal node1 As System.Windows.Forms.TreeNode, ByVal node2 As System.Windows.Forms.TreeNode) As Boolean
        ' Walks up from node2, so the result is True only when node1 is a strict ancestor; a node
        ' never contains itself.
        If node2.Parent Is Nothing Then Return False
        If node2.Parent.Equals(node1) Then Return True
        Return NodeContemNode(node1, node2.Parent)
    End Function

    ''' <summary>
    ''' Marca/Desmarca todos os ítens da ListBox
    ''' MarcarTodos(ListaPrincipal, False) para desmarcar todos
    ''' </summary>
    Public Shared Sub MarcarTodos(ByRef objLista As Windows.Forms.ListBox,
                                  Optional ByVal Marcar As Boolean = True)

        For line As Integer = 0 To objLista.Items.Count - 1
            ' Selecting every item needs SelectionMode MultiSimple or MultiExtended. With One,
            ' each call replaces the previous selection, and with None, SetSelected throws.
            objLista.SetSelected(line, Marcar)
        Next

    End Sub

    ''' <summary>
    ''' Marca/Desmarca todos os ítens da CheckedListBox
    ''' MarcarTodos(ListaPrincipal, False) para desmarcar todos
    ''' </summary>
    Public Shared Sub MarcarTodos(ByRef objLista As Windows.Forms.CheckedListBox,
                                  Optional ByVal Marcar As Boolean = True)
        For line As Integer = 0 To objLista.Items.Count - 1
            objLista.SetItemChecked(line, Marcar)
        Next
    End Sub

    ''' <summary>
    ''' Marca/Desmarca todos os itens de um ListView
    ''' MarcarTodos(ListaPrincipal, False) para desmarcar todos
    ''' </summary>
    Public Shared Sub MarcarTodos(ByRef objLista As Windows.Forms.ListView,
                                  Optional ByVal Marcar As Boolean = True)
        For line As Integer = 0 To objLista.Items.Count - 1
            ' Checked is only visible when the ListView has CheckBoxes enabled, and the selection
            ' is not touched.
            objLista.Items(line).Checked = Marcar
        Next
    End Sub

    ''' <summary>
    ''' Retorna o conteúdo p/ validação de um ComboBox
    ''' Espera-se que aja a classe ItemText no ComboBox
    ''' </summary>
    ''' <param name="objComboBox">Objeto ComboBox</param>
    ''' <param name="Index">Index do ComboBox</param>
    ''' <returns>Conteúdo a ser validado de ComboBox</returns>
    ''' <remarks>Se for passado um valor menor que zero para index irá verificar o ComboBox.SelectedItem</remarks>
    Public Shared Function ItemData(ByRef objComboBox As Windows.Forms.ComboBox, Optional ByVal Index As Integer = -1) As String

        ' A negative Index reads the current selection instead, and "" is returned when nothing is
        ' selected.
        If Index < 0 Then
            If objComboBox.SelectedItem Is Nothing Then
                Return String.Empty
            Else
                If TypeOf (objComboBox.SelectedItem) Is ItemText Then
                    Return Trim(CType(objComboBox.SelectedItem, ItemText).ItemData)
                Else
                    Return String.Empty
                End If
            End If
        Else
            ' Index must be within Items, otherwise Items(Index) throws. Items that are not
            ' ItemText give "".
            If Not TypeOf (objComboBox.Items(Index)) Is ItemText Then
                Return String.Empty
            Else
                Return Trim(CType(objComboBox.Items(Index), ItemText).ItemData)
            End If
        End If

    End Function

    ''' <summary>
    ''' Determina o tamanha e a localização padrão de uma tela.
    ''' Caso o tamanho não seja máior que zero em largura e altura
    ''' Então fixa o formulario em 50% da tela e centro vertical e horizontalbnb
    ''' </summary>
    ''' <param name="Tela">Fomulário à ser preparado</param>
    ''' <remarks></remarks>
    Public Shared Sub MoveForm(ByRef Tela As System.Windows.Forms.Form,
                                      Optional ByVal TamanhoPadrao As System.Drawing.Size = Nothing)
        Dim tmp = New System.Drawing.Size

        ' A default Size is (0, 0), so omitting TamanhoPadrao takes the fallback branch.
        If (TamanhoPadrao.Width > 0) AndAlso (TamanhoPadrao.Height > 0) Then
            tmp = TamanhoPadrao
        Else
            ' With no usable size, the form takes 60% of Screen width and 70% of Screen height.
            tmp = New System.Drawing.Size(CInt(Screen.Width * 0.6), CInt(Screen.Height * 0.7))
        End If

        Tela.Size = tmp
        ' The form's Size is read back after assignment, so a size clamped by MinimumSize or
        ' MaximumSize is the one centred. With a 1920x1080 Screen and no size given: 1152x756 at
        ' (384, 162). Abs keeps the offset positive for a form larger than Screen, e.g. width 2000
        ' gives x = 40.
        Tela.Location = New System.Drawing.Point(CInt(System.Math.Abs(Tela.Size.Width - Screen.Width) / 2),
                                                 CInt(System.Math.Abs(Tela.Size.Height - Screen.Height) / 2))

    End Sub

    ''' <summary>
    ''' Altera o status visual de um formulario para um estado de processamento
    ''' </summary>
    ''' <param name="Tela">Fomulario à ser afetado</param>
    ''' <param name="Processando">Desabilita ou Habilita o formulario</param>
    ''' <remarks>Exemplo NORRARA.Visual.Forms.StatusForm(ref Tela, bool Processando)
    ''' Normalmente usado para o mesmo formulario que contém o componente
    ''' </remarks>
    Public Shared Sub StatusForm(ByRef Tela As System.Windows.Forms.Form,
                                        Optional ByVal Processando As Boolean = False)

        If Processando Then
            ' The cursor is changed before the form is disabled, and both are reverted together.
            Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Tela)
            Tela.Enabled = False
        Else
            Forms.Cursor(Nothing, Tela)
            Tela.Enabled = True
        End If
        ' DoEvents repaints the form in its new enabled or disabled state before the caller
        ' continues.
        DoEvents()

    End Sub

    ''' <summary>
    ''' Varre todos os controles de um formulário.
    ''' </summary>
    ''' <param name="Form">Formulário à varrer.</param>
    ''' <param name="NomesControlesIgnorar">Lista de nomes de controles a evitar.</param>
    ''' <param name="FiltrarPorTipos">Lista de tipos de controles a isolar.</param>
    ''' <returns>Array de Controles encontrados. Tamanho 0 se nenhum controle atender aos critérios do filtro.</returns>
    ''' <remarks></remarks>
    Public Shared Function ListaControles(ByRef Form As System.Windows.Forms.Form, ByVal NomesControlesIgnorar As String(), ByVal ParamArray FiltrarPorTipos As Type()) As System.Windows.Forms.Control()
        Dim RetornoControles = New List(Of Windows.Forms.Control)

        ' The form is passed as a Control so that the same recursive scan serves both overloads.
        VarrerControles(RetornoControles, CType(Form, System.Windows.Forms.Control), NomesControlesIgnorar, FiltrarPorTipos)

        Return RetornoControles.ToArray
    End Function

    ''' <summary>
    ''' Varre todos os controles de um Controle.
    ''' </summary>
    ''' <param name="Controle">Controle à varrer.</param>
    ''' <param name="NomesControlesIgnorar">Lista de nomes de controles a evitar.</param>
    ''' <param name="FiltrarPorTipos">Lista de tipos de controles a isolar.</param>
    ''' <returns>Array de Controles encontrados. Tamanho 0 se nenhum controle atender aos critérios do filtro.</returns>
    ''' <remarks></remarks>
    Public Shared Function ListaControles(ByRef Controle As System.Windows.Forms.Control, ByVal NomesControlesIgnorar As String(), ByVal ParamArray FiltrarPorTipos As Type()) As System.Windows.Forms.Control()
        Dim RetornoControles = New List(Of Windows.Forms.Control)

        VarrerControles(RetornoControles, Controle, NomesControlesIgnorar, FiltrarPorTipos)

        Return RetornoControles.ToArray
    End Function

    ''' <summary>
    ''' Verifica se um controle com determinado nome existe.
    ''' </summary>
    ''' <param name="Form">Formulário no qual o controle será pesquisado.</param>
    ''' <param name="NomeControle">Nome do controle à procurar.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ControleExiste(ByRef Form As Windows.Forms.Form, ByVal NomeControle As String) As Boolean

        ' The name comparison ignores case. Only controls reachable through the VarrerControles
        ' descent are found.
        For Each x In ListaControles(Form, {})
            If x.Name.Equals(NomeControle, StringComparison.InvariantCultureIgnoreCase) Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Recursive depth-first scan that appends each match to Controles, a parent before its own
    ''' children. The starting control itself is never added.
    ''' </summary>
    Private Shared Sub VarrerControles(ByRef Controles As List(Of System.Windows.Forms.Control), ByRef Controle As System.Windows.Forms.Control, ByVal NomesControlesIgnorar As String(), ByVal FiltrarPorTipos As Type())
        For Each ctrl As System.Windows.Forms.Control In Controle.Controls
            Dim bo As Boolean = True
            ' An empty type list means every control passes the filter. NomesControlesIgnorar must
            ' not be Nothing, because Contains is called on it for every control.
            If FiltrarPorTipos.Count > 0 Then
                bo = False
                For Each x In FiltrarPorTipos
                    ' The type match is exact, so a subclass of a filtered type is not returned.
                    ' An ignored control is still scanned for children below.
                    If ctrl.GetType.Equals(x) Then
                        bo = True
                        Exit For
                    End If
                Next
            End If
            If bo Then
                If Not NomesControlesIgnorar.Contains(ctrl.Name) Then Controles.Add(ctrl)
            End If
            ' And binds tighter than Or, so the HasChildren test applies only to GroupBox; Panel,
            ' TabPage, TabControl and PictureBox are always descended into. Panel subclasses such
            ' as FlowLayoutPanel, TableLayoutPanel and SplitterPanel also match, but controls
            ' inside other containers such as SplitContainer or UserControl are never reached.
            If ctrl.HasChildren AndAlso TypeOf (ctrl) Is GroupBox OrElse
                (TypeOf (ctrl) Is Panel OrElse TypeOf (ctrl) Is TabPage OrElse TypeOf (ctrl) Is TabControl OrElse TypeOf (ctrl) Is PictureBox) Then
                VarrerControles(Controles, ctrl, NomesControlesIgnorar, FiltrarPorTipos)
            End If
        Next
    End Sub
End Class
End Namespace
