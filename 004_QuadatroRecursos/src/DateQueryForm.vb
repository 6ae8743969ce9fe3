' Imports the NORRARA helper namespaces for a form that lets a user look up a product by code and
' then save a new price for it as of a chosen date. Typing in ValueBox triggers the lookup
' handler, which queries the product, fills the price and date fields, describes the product in
' MessagesBox and enables SearchButton only for a usable product. Clicking SearchButton checks
' access, validates the date and value, and saves through a hidden RecordEditForm3. It then reruns
' the lookup, so the form shows the saved state.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Visual.Forms

Partial Public NotInheritable Class DateQueryForm

    ''' <summary>
    ''' Set by Initialize so that repeated loads do not reset the fields unless reinitialization is
    ''' requested.
    ''' </summary>
    Private initialized As Boolean
    ''' <summary>
    ''' Disposal happens here, after the main window is told about the window state, so the form
    ''' cannot be reshown after closing.
    ''' </summary>
    Private Sub Evento_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().SetWindowState(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Private Sub Evento_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon("ZZ089_Principal_BasePrincipal", 0)
        AppHost.AppSession.MainWindow().SetWindowState(Me.Text, Me.Name, False)
        ' Passing False means a form that was already initialized keeps its current field values.
        Initialize(False)
    End Sub

    Private Sub Evento_CliqueBotaoComecar(sender As Object, e As EventArgs) Handles SearchButton.Click

        ' If access is denied, the handler does nothing and SearchButton keeps its state.
        If AccessControl.CheckAccess("ZZ001_wfpi_FerramentasBase1_CadRedefineValores_Executar", "ZZ089_Principal_BasePrincipal_BotaoComecar", DialogMode.BD_Privilegio, True, String.Empty, False) = True Then
            ' Disabled while the save runs, so a second click cannot start an overlapping save.
            SearchButton.Enabled = False

            Dim objRst As Recordset = Nothing
            Dim objBD As BaseDadosX = AppSession.GetDatabase()

            Dim strSql As String = "SELECT top 1 NomeTabela,DataModificacao,PrecoProduto,CodMoeda FROM vsistemaversoes_cliente where CodVersaoBD=1820" & Val(ValueBox.Text)
            Dim strGetRows As String = String.Empty
            Dim lngQtdRegistros As Long = objBD.TBExecutaSql(strSql, objRst, strGetRows)
            If lngQtdRegistros > 0 Then
                ' Rejects a date earlier than the stored modification date. For example, a picker
                ' date of the 1st against a stored date of the 3rd stops here.
                If DatePicker.Value < objRst.ValueDate("DataModificacao") Then
                    SearchButton.Enabled = True
                    MsgBox("A tabela de preço já foi atualizada com a tabela de custo atual.", MsgBoxStyle.Exclamation)
                    Foco(DatePicker, True, True)
                    GoTo SAIDA
                End If
                ' Tolerance check for a missing value: "0" gives 0, which is rejected, while 0.01
                ' passes.
                If ValEx(CountBox.Text) <= 0.001 Then
                    SearchButton.Enabled = True
                    MsgBox("Informe o valor do produto.", MsgBoxStyle.Exclamation)
                    Foco(CountBox, True, True)
                    GoTo SAIDA
                End If
                ' The two branches below fall through to the re-enable after the If, unlike the
                ' GoTo exits.
                If (objRst.RecordCount > 1) Then
                    MsgBox("Não escolha mais de um produto." & objRst.RecordCount & " encontrados.", MsgBoxStyle.Exclamation)
                ElseIf ValEx(objRst("PrecoProduto")) <= 0.001 Then
                    MsgBox("Produto Inválido.", MsgBoxStyle.Exclamation)
                Else
                    ' The edit form is used without being shown. Initialize must run before its
                    ' boxes are filled, and LoadRecord must run before SaveItem so the save acts
                    ' on the loaded record.
                    Dim Formchild As New RecordEditForm3()
                    Formchild.Initialize(False)
                    Formchild.Visible = False
                    Formchild.GetProductCodeBox.Text = objRst("CodMoeda")
                    Formchild.TableNameBox.Text = objRst("NomeTabela")
                    Formchild.LoadRecord()
                    ' Saves the picked date and the CountBox value.
                    Formchild.SaveItem(DatePicker.Value, True, False, "Atualizando a tabela de produtos!", 0, ValEx(CountBox.Text))
                    Formchild.Close()
                    Formchild.Dispose()
                    Foco(ValueBox, True, True)
                    ' Reruns the lookup so the messages and SearchButton reflect the saved price.
                    ' The GoTo that follows skips the re-enable, leaving the button as the lookup
                    ' set it.
                    Evento_AlteraTextoExternoCodigoProduto()
                    GoTo SAIDA
                End If
            End If
            SearchButton.Enabled = True
' Jumping here skips the re-enable above, so every early exit must set SearchButton itself
' before its GoTo.
SAIDA:
            objRst = Nothing
        End If
    End Sub

    Private Sub Evento_AlteraTextoExternoCodigoProduto() Handles ValueBox.TextChangedTimer
        Dim objRst As Recordset = Nothing
        ' Starts disabled, and only the priced branch below turns it back on.
        SearchButton.Enabled = False
        MessagesBox.Text = String.Empty
        ' Val returns 0 for empty or non-numeric text, so a blank box lands here.
        If Val(ValueBox.Text) <= 0.0 Then
            MessagesBox.Text = "Informe um código de produto válido!"
            GoTo SAIDA
        End If
        '
        Dim objBD As BaseDadosX = AppSession.GetDatabase()
        ' Newest quote first, so TOP 1 takes the latest modification for the product.
        Dim strSql As String = "SELECT top 1 " & _
                       "VC_P.*,vt.NomeTabela " & _
                       "FROM vt_CotacaoPrecoProdutos as vt inner join vprodutoscadastro as vc_p ON vc_p.CodProduto=vt.CodProduto " & _
                       "where VC_P.CodProduto=" & Val(ValueBox.Text) & " " & _
                       "order By DataModificacao desc"
        Dim strGetRows As String = String.Empty
        Dim lngQtdRegistros As Long = objBD.TBExecutaSql(strSql, objRst, strGetRows)
        If lngQtdRegistros > 0 Then
            If objRst.RecordCount > 1 Then
                MessagesBox.Text = "Não escolha mais de um produto." & objRst.RecordCount & " encontrados."
            Else
                MessagesBox.Text = "Produto: " & Val(objRst("CodProduto")) & " " & objRst("NomeProduto") & vbCrLf & _
                         "Moeda: " & UCase(Trim(objRst("CodMoeda"))) & " Tabela: " & ValExStr(objRst("NomeTabela"), True) & vbCrLf & _
                         "Moeda Padrão: " & Val(objRst("CodMoedaPadrao")) & " " & objRst("SiglaMoeda") & vbCrLf & _
                         "Estoque: " & ReportHelper.FormatTwoDecimals(objRst("Estoque"), String.Empty) & vbCrLf
                ' A product is usable only when its price is positive and its SistemaTributario is
                ' not 1. With `And`, both operands are evaluated.
                If ValEx(objRst("PrecoProduto")) > 0 And Val(objRst("SistemaTributario")) <> 1 Then
                    CountBox.Text = ReportHelper.FormatTwoDecimals(ValEx(objRst("PrecoProduto")), String.Empty)
                    ' Seeds the date that the save handler compares against the stored
                    ' modification date.
                    DatePicker.Value = objRst.ValueDate("DataAtualizacao")
                    SearchButton.Enabled = True
                    MessagesBox.Text = MessagesBox.Text & "Preço Atualizado: " & ReportHelper.FormatTwoDecimals(objRst("PrecoProduto"), String.Empty) & vbCrLf & "Em " & _
                             Formatacao.DataPorExtenso(objRst("DataAtualizacao"), Formatacao.FormatoDatas.DataHora) & vbCrLf & _
                             "Dias desde a atualização: " & DateDiff(DateInterval.Day, CDate(objRst("DataAtualizacao")), Today) & vbCrLf
                ElseIf Val(objRst("SistemaTributario")) = 4 Then
                    MessagesBox.Text = "Produto sem preço de venda definido." & vbCrLf & MessagesBox.Text & vbCrLf
                Else
                    MessagesBox.Text = "Erro! Este Sistema Tributário é inválido para pessoa física." & vbCrLf & MessagesBox.Text & _
                             vbCrLf & "Custo atual: " & ReportHelper.FormatTwoDecimals(ValEx(objRst("PrecoCusto")), String.Empty) & _
                             vbCrLf & "Preço de Venda: " & ReportHelper.FormatTwoDecimals(If(ValEx(objRst("PrecoProduto")) < 0, Math.Abs(ValEx(objRst("PrecoProduto"))), "0"), String.Empty) & _
                             vbCrLf & "Custo Médio: " & ReportHelper.FormatTwoDecimals(ValEx(objRst("PrecoCustoMedio")), String.Empty)
                End If
            End If
        Else
            MessagesBox.Text = "Produto não cadastrado!"
        End If
SAIDA:
        objRst = Nothing
    End Sub

    ''' <summary>
    ''' Runs only on the first call unless reinitialize is True. It configures the input boxes and
    ''' resets the date to today.
    ''' </summary>
    Public Overloads Sub Initialize(Optional reinitialize As Boolean = False)
        If reinitialize OrElse initialized = False Then
            ' ValueBox accepts digits only, and its timer is set to 500.
            ValueBox.Configura(TiposDados.tpNumero0a9) : ValueBox.AtivaTimer(500)
            CountBox.Configura(TiposDados.tpDecimal)
            DatePicker.Value = Today()
            initialized = True
        End If
    End Sub
End Class
