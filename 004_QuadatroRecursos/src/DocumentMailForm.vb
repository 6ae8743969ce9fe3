''' -----------------------------------------------------------------------
''' <summary>
''' Classe que implementa uma tela generica de envio de documentos via email
''' </summary>
''' -----------------------------------------------------------------------
Public NotInheritable Class DocumentMailForm
#Region "Property Declarations"

    ''' <summary>
    ''' Subject line passed to both send paths in SendDocuments; the first Initialize run (triggered
    ''' by Load) clears it, so set it after the form has loaded or after calling Initialize.
    ''' </summary>
    Public Property Subject As String = String.Empty

    ''' <summary>
    ''' Sender address passed unchanged to both send paths in SendDocuments; it is cleared by
    ''' Initialize in the same way as Subject.
    ''' </summary>
    Public Property SenderAddress As String = String.Empty

    ''' <summary>
    ''' With UseSmtp the list is split on spaces and semicolons into exactly five addresses;
    ''' otherwise it is handed whole to the mail dialog as its first argument. It is also cleared by
    ''' Initialize.
    ''' </summary>
    Public Property RecipientList As String = String.Empty

    ''' <summary>
    ''' Appended to every criteria string in SendDocuments and concatenated as is into the client
    ''' query in ListaCliente, so it must hold the process code before the recipient list is built.
    ''' Initialize does not clear it.
    ''' </summary>
    Public Property ProcessCode As String = String.Empty

    ''' <summary>
    ''' Chooses the send path in SendDocuments; when True, the form is also disposed after sending
    ''' whatever the send result was.
    ''' </summary>
    Public Property UseSmtp As Boolean = False

#End Region

#Region "SetProcessTitle"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' Define o processo e o titulo da lista de destinatarios
    ''' </summary>
    ''' <param name="sProcesso">Codigo do processo</param>
    ''' <param name="sTitulo">Titulo exibido na lista de destinatarios</param>
    ''' -----------------------------------------------------------------------
    Public Sub SetProcessTitle(ByVal sProcesso As String, ByVal sTitulo As String)
        'Controle x Variaveis
        Me.ProcessCode = sProcesso
        ' The code is stored before ListaCliente runs because that method builds its query from
        ' ProcessCode. Calling this rebuilds the checked list from scratch, so any earlier checks
        ' are lost.
        Me.OptionsGroup.Text = "Destinatário: " + sTitulo
        'Inicializa
        ListaCliente()
    End Sub
#End Region

#Region "ConfirmButton_Click"
    ''' <summary>
    ''' The click only delegates; SendDocuments is public, so the same send can also be started from
    ''' code.
    ''' </summary>
    Private Sub ConfirmButton_Click(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles ConfirmButton.Click

        Me.SendDocuments()
    End Sub
#End Region

#Region "SendDocuments"
    Public Sub SendDocuments()

        ' The form stays disabled for the whole send; it is re-enabled only on the failure branch
        ' at the end, because on success it is disposed.
        Me.Enabled = False

        'cursor de espera
        Dim CursorAnt As Windows.Forms.Cursor
        ' The wait cursor is applied through the helper below and restored by passing Nothing once
        ' sending has finished.
        CursorAnt = System.Windows.Forms.Cursors.WaitCursor
        NORRARA.Visual.Forms.Cursor(CursorAnt)

        Dim i As Integer
        Dim sChave As String
        Dim Temp As String
        Dim Filtro As String
        ' Reused for every checked item: it is set to Nothing before each query and again after
        ' its rows are read.
        Dim Recset As NORRARA.Dados.Recordset

        Dim TEMP_Anexo As String
        ' Collects every recipient address, each prefixed with a double quote (Chr(34)) and
        ' separated by semicolons. nAnexos counts the entries, which decides whether a separator
        ' is needed and, later, where the list is sent.
        Dim Anexos As System.Text.StringBuilder
        Dim nAnexos As Integer
        Dim TEMP_TextoEmail As String

        Dim emails As String()
        Dim email As String()
        Dim n As Integer
        Dim sErro As String

        'Define as coleções de clientes
        Temp = "CMD_Cliente_Proprietario"
        sChave = "CMD_Cliente_Emitente"

        Filtro = "" + Temp + "" + sChave + ""
        Temp = "Servico_" + Temp
        sChave = "Servico_" + sChave

        'controles e variaveis
        nAnexos = 0
        ' Reset on every call. With zero or one address the joined list becomes the email-text
        ' argument; with two or more it moves to TEMP_Anexo instead.
        TEMP_TextoEmail = String.Empty
        TEMP_Anexo = String.Empty
        Anexos = New System.Text.StringBuilder

        'Buscando o(s) cliente(es) para a entidade
        For i = 0 To Me.clb_Destinatario.Items.Count - 1

            ' Only checked entries contribute. Each entry is classified by its text: either one of
            ' the three fixed labels ListaCliente adds first, or a client line that starts with
            ' the client code.
            If Me.clb_Destinatario.GetItemChecked(i) Then
                ' The comparison is culture-invariant and case-insensitive but still
                ' accent-sensitive, so these labels must match exactly what ListaCliente adds.
                Dim bTemp As Boolean = Me.clb_Destinatario.Items(i).ToString().Equals("Proprietário", StringComparison.InvariantCultureIgnoreCase)
                Dim bEmitente As Boolean = Me.clb_Destinatario.Items(i).ToString().Equals("Emitente", StringComparison.InvariantCultureIgnoreCase)
                Dim bTodos As Boolean = Me.clb_Destinatario.Items(i).ToString().Equals("Todos", StringComparison.InvariantCultureIgnoreCase)
                Dim Filtro2 As String = String.Empty

                If bTodos Then
                    Filtro2 = "" _
                            + AppSession.GetDatabase().MontaCriteriosSql(Filtro + "CMD_Servico_Cod = " + CStr(Today.Month) + Me.ProcessCode, True) _
                            + " OR Cliente_Data_Entrega" _
                            + " = " _
                            + AppSession.GetDatabase().MontaCriteriosSql(Filtro + "CMD_Servico_Cod = " + CStr(Today.Month) + Me.ProcessCode, True)
                ElseIf bTemp Then
                    ' Proprietário builds three identical MontaCriteriosSql results from Filtro
                    ' plus ProcessCode and joins them with "and" on the due-date and due-value
                    ' columns, ordered by Cliente_Sigla.
                    Filtro2 = "" _
                            + AppSession.GetDatabase().MontaCriteriosSql(Filtro + "" + Me.ProcessCode, True) _
                            + " and Cliente_Data_vencimento" _
                            + " = " _
                            + AppSession.GetDatabase().MontaCriteriosSql(Filtro + "" + Me.ProcessCode, True) _
                            + " and Cliente_Valor_vencimento" _
                            + " = " _
                            + AppSession.GetDatabase().MontaCriteriosSql(Filtro + "" + Me.ProcessCode, True) _
                            + " order by Cliente_Sigla"
                ElseIf bEmitente Then
                    ' Emitente has the same shape as Proprietário, but its base is Temp, which
                    ' carries the prefix added above, instead of Filtro.
                    Filtro2 = "" _
                            + AppSession.GetDatabase().MontaCriteriosSql(Temp + "" + Me.ProcessCode, True) _
                            + " and Cliente_Data_vencimento" _
                            + " = " _
                            + AppSession.GetDatabase().MontaCriteriosSql(Temp + "" + Me.ProcessCode, True) _
                            + " and Cliente_Valor_vencimento" _
                            + " = " _
                            + AppSession.GetDatabase().MontaCriteriosSql(Temp + "" + Me.ProcessCode, True) _
                            + " order by Cliente_Sigla"

                Else
                    ' For a client line, Val reads the leading number of the item text, which is
                    ' the client code placed first by ListaCliente. For example, an item "57 Name
                    ' 0" gives 57, so the criteria end in "CMD_Servico_Cod = 57" followed by
                    ' ProcessCode. The three subqueries are joined by OR.
                    Filtro2 = "Select *" _
                                & " from TCMD_Cliente" _
                                & " where " _
                                & "		TCMD_Cliente.Cliente_Cod in" _
                                & "		(" _
                                & "			Select " _
                                & "					TCMD_Cliente.Cliente_Cod" _
                                & "			from TCMD_Cliente" _
                                & "			where TCMD_Cliente.Cliente_Os = " _
                                & "					" _
                                & AppSession.GetDatabase().MontaCriteriosSql(Filtro & "CMD_Servico_Cod = " & CStr(Val(Me.clb_Destinatario.Items(i))) & Me.ProcessCode, True) _
                                & "		)" _
                                & "		OR" _
                                & "		TCMD_Cliente.Cliente_Cod in" _
                                & "		(" _
                                & "			Select " _
                                & "					TCMD_Cliente.Cliente_Cod" _
                                & "			from TCMD_Cliente" _
                                & "			where TCMD_Cliente.Cliente_Proprietario = " _
                                & "					" _
                                & AppSession.GetDatabase().MontaCriteriosSql(Filtro & "CMD_Servico_Cod = " & CStr(Val(Me.clb_Destinatario.Items(i))) & Me.ProcessCode, True) _
                                & "		)" _
                                & "		OR" _
                                & "		TCMD_Cliente.Cliente_Data_vencimento in" _
                                & "		(" _
                                & "			Select " _
                                & "					TCMD_Cliente.Cliente_Cod" _
                                & "			from TCMD_Cliente" _
                                & "			where TCMD_Cliente.Cliente_Data_vencimento = " _
                                & "					" _
                                & AppSession.GetDatabase().MontaCriteriosSql(Filtro & "CMD_Servico_Cod = " & CStr(Val(Me.clb_Destinatario.Items(i))) & Me.ProcessCode, True) _
                                & "		)" _
                                & " order by Cliente_Sigla"
                End If
                ' Cleared so a recordset left from the previous checked item is never read.
                ' TBExecutaSql fills it by reference and returns a count, and rows are walked only
                ' when that count is above zero.
                Recset = Nothing
                If AppSession.GetDatabase().TBExecutaSql(Filtro2, Recset) > 0 Then

                    Do Until Recset.EOF
                        emails = Split(Replace(CStr(Recset.Value("Cliente_Email")), ";", " "), " ")

                        If emails IsNot Nothing AndAlso emails.Count() > 0 Then

                            For n = 0 To emails.Count() - 1
                                'procura por algum email composto apenas por espacos vazios, nao incluiu esse email na lista
                                If Not Trim(emails(n)) = String.Empty Then
                                    'evita que o mesmo email seja incluido mais de uma vez
                                    If Not (Anexos.ToString().ToLower() & ";").Contains(Chr(34) & LCase(Trim(emails(n))) & ";") Then
                                        ' Duplicate check: the list is lowercased and given a
                                        ' trailing semicolon, then searched for quote + trimmed
                                        ' lowercase address + semicolon. An address already
                                        ' present in any letter case is therefore skipped. The
                                        ' first entry gets no leading separator.
                                        Anexos.Append(If(nAnexos <= 0, String.Empty, ";") & Chr(34) & emails(n))
                                        'Próximo
                                        nAnexos = nAnexos + 1
                                    End If
                                End If
                            Next

                        End If

                        ' Moving to the next row is what lets the EOF loop end.
                        Recset.MoveNext()
                    Loop

                End If

                Recset = Nothing


            End If
        Next

        If Not Trim(Me.Recipient1Box.Text) = String.Empty Then
            Anexos.Append(If(nAnexos <= 0, String.Empty, ";") & Chr(34) & Me.Recipient1Box.Text)
            nAnexos = nAnexos + 1
        End If

        If Not Trim(Me.Recipient2Box.Text) = String.Empty Then
            Anexos.Append(If(nAnexos <= 0, String.Empty, ";") & Chr(34) & Me.Recipient2Box.Text)
            nAnexos = nAnexos + 1
        End If

        If Not Trim(Me.Recipient3Box.Text) = String.Empty Then
            Anexos.Append(If(nAnexos <= 0, String.Empty, ";") & Chr(34) & Me.Recipient3Box.Text)
            nAnexos = nAnexos + 1
        End If

        If Not Trim(Me.Recipient4Box.Text) = String.Empty Then
            Anexos.Append(If(nAnexos <= 0, String.Empty, ";") & Chr(34) & Me.Recipient4Box.Text)
            nAnexos = nAnexos + 1
        End If

        If Not Trim(Me.Recipient5Box.Text) = String.Empty Then
            Anexos.Append(If(nAnexos <= 0, String.Empty, ";") & Chr(34) & Me.Recipient5Box.Text)
            nAnexos = nAnexos + 1
        End If

        'Procura o E-mail do usuário
        Select Case nAnexos

            ' With no address the text is empty; with one, it is that single quoted address. In
            ' both cases TEMP_Anexo stays empty.
            Case 0, 1
                TEMP_TextoEmail = Anexos.ToString()
            Case Else

                ' With two or more addresses the whole list goes to TEMP_Anexo, and the email-text
                ' argument becomes the current user's own address instead.
                TEMP_Anexo = Anexos.ToString()

                ' Two chained lookups: the user's staff code is read from TVIA_Usuario by user
                ' name, converted with Val (non-numeric text gives 0), and then used as the
                ' criteria to read E_Mail from the staff view. The result is trimmed.
                TEMP_TextoEmail = Trim( _
                                    AppSession.GetDatabase().TBLerCampoTabela("View_Talvetor_Staff", "E_Mail", "" _
                                         + CStr(Val(AppSession.GetDatabase().TBLerCampoTabela("TVIA_Usuario", "Usuario_Staff_Cod", "Where Usuario_Cod = " _
                                                                     + AppSession.Session.Logger.GetUserName() + " ", False))) _
                                        , False))

                If Trim(TEMP_TextoEmail) = String.Empty Then

                    ' Fallback used when that lookup returns a blank address: an address field for
                    ' the same view, taken from the session's field values.
                    TEMP_TextoEmail = AppSession.Session.FieldValues.GetAddressField("View_Talvetor_Staff")

                End If


        End Select

        'zona o objeto de email
        Anexos = Nothing

        If Me.Subject = String.Empty Then
            Me.Subject = If(Me.RecipientList.Length = 0, "", "")
        End If

        Dim Mail As New NORRARA.Rede.Mail.SendMail
        Dim resp = False

        If Me.UseSmtp Then

            email = Split(Replace(Me.RecipientList, " ", ";"), ";")
            ReDim Preserve email(4)

            ' Trim turns the padded Nothing slots into empty strings before they are passed on.
            email(0) = Trim(email(0))
            email(1) = Trim(email(1))
            email(2) = Trim(email(2))
            email(3) = Trim(email(3))
            email(4) = Trim(email(4))

            sErro = String.Empty
            ' The first argument is the email text chosen above, trimmed; the five slots follow.
            ' resp receives the result, but on this path the form is disposed afterwards whatever
            ' that result is.
            resp = ReportHelper.SendReportByEmail(Trim(TEMP_TextoEmail) _
                                , Me.Subject _
                                , Me.SenderAddress _
                                , email(0) _
                                , email(1) _
                                , email(2) _
                                , email(3) _
                                , email(4) _
                                , True _
                                , True _
                                , sErro _
                                , True _
                                , False _
                                )

        Else

            ' In the dialog path, RecipientList is passed whole and TEMP_Anexo carries the joined
            ' list only when there were two or more addresses. Only a True return counts as
            ' success.
            If Mail.SendMailDocumentsDialog(Me.RecipientList _
                                            , String.Empty _
                                            , TEMP_TextoEmail _
                                            , String.Empty _
                                            , TEMP_Anexo _
                                            , Me.Subject _
                                            , Me.SenderAddress _
                                            , True _
                                            ) Then
                resp = True
            End If

        End If

        Mail = Nothing

        'cursor padrao
        NORRARA.Visual.Forms.Cursor(Nothing)

        ' On success, or on the SMTP path, the form is disposed, so it must not be used again
        ' after SendDocuments. Otherwise it is hidden, re-enabled and shown again, keeping every
        ' entry so the user can retry.
        If resp OrElse Me.UseSmtp Then 'Sempre fechar o email, mesmo nao mandando
            'fecha o formulario            
            Me.Dispose()
        Else
            'aqui houve um erro e deve-se recarregar a tela
            Me.Visible = False
            Me.Enabled = True
            Me.Show()
        End If

    End Sub
#End Region

#Region "LookupButton1_Click"
    ''' <summary>
    ''' Opens the lookup dialog, passing the box and an empty ItemText holder that receives the
    ''' chosen item.
    ''' </summary>
    Private Sub LookupButton1_Click(ByVal sender As Object _
                                    , ByVal e As System.EventArgs
                                   ) Handles LookupButton1.Click

        'controle e variavel
        Dim X As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)

        'Se foi selecionado o item
        If FormStateHelpers.ShowLookupDialog("Boxes_Expande", New Object() {Me.Recipient1Box, X}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then

            Me.Recipient1Box.Text = _
                LCase(Trim(Me.Recipient1Box.Text)) + "; " _
                + StrConv(Trim(X.Text), VbStrConv.ProperCase) + " "

        End If
        X = Nothing

        'email
        If Not Trim(Me.Recipient1Box.Text) = String.Empty AndAlso (InStr(1, Me.Recipient1Box.Text, "@") = 0) Then
            'informa da necessidade de email e zona
            NORRARA.Geral.MsgBox( _
                "Favor preencher apenas com Email(s) " + Chr(41) + "." _
                , MsgBoxStyle.Exclamation _
                , String.Empty _
                )
            ' Validation runs whether or not the dialog was confirmed: any non-blank text without
            ' an "@" triggers the warning and is wiped, so a chosen name alone never survives.
            Me.Recipient1Box.Text = String.Empty
            Exit Sub
        End If

    End Sub
#End Region

#Region "LookupButton2_Click"
    ''' <summary>
    ''' Same steps as LookupButton1_Click, applied to Recipient2Box.
    ''' </summary>
    Private Sub LookupButton2_Click(ByVal sender As Object _
                                    , ByVal e As System.EventArgs
                                   ) Handles LookupButton2.Click

        'controle e variavel
        Dim X As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)

        'Se foi selecionado o item
        If FormStateHelpers.ShowLookupDialog("Boxes_Expande", New Object() {Me.Recipient2Box, X}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then

            Me.Recipient2Box.Text = _
                LCase(Trim(Me.Recipient2Box.Text)) + "; " _
                + StrConv(Trim(X.Text), VbStrConv.ProperCase) + " "

        End If
        X = Nothing

        'email
        If Not Trim(Me.Recipient2Box.Text) = String.Empty AndAlso (InStr(1, Me.Recipient2Box.Text, "@") = 0) Then
            'informa da necessidade de email e zona
            NORRARA.Geral.MsgBox( _
                "Favor preencher apenas com Email(s) " + Chr(41) + "." _
                , MsgBoxStyle.Exclamation _
                , String.Empty _
                )
            ' Same rule as the first box: text without an "@" is cleared.
            Me.Recipient2Box.Text = String.Empty
            Exit Sub
        End If

    End Sub
#End Region

#Region "LookupButton3_Click"
    ''' <summary>
    ''' Same steps as LookupButton1_Click, applied to Recipient3Box.
    ''' </summary>
    Private Sub LookupButton3_Click(ByVal sender As Object _
                                    , ByVal e As System.EventArgs
                                   ) Handles LookupButton3.Click

        'controle e variavel
        Dim X As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)

        'Se foi selecionado o item
        If FormStateHelpers.ShowLookupDialog("Boxes_Expande", New Object() {Me.Recipient3Box, X}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then

            Me.Recipient3Box.Text = _
                LCase(Trim(Me.Recipient3Box.Text)) + "; " _
                + StrConv(Trim(X.Text), VbStrConv.ProperCase) + " "

        End If
        X = Nothing

        'email
        If Not Trim(Me.Recipient3Box.Text) = String.Empty AndAlso (InStr(1, Me.Recipient3Box.Text, "@") = 0) Then
            'informa da necessidade de email e zona
            NORRARA.Geral.MsgBox( _
                "Favor preencher apenas com Email(s) " + Chr(41) + "." _
                , MsgBoxStyle.Exclamation _
                , String.Empty _
                )
            Me.Recipient3Box.Text = String.Empty
            Exit Sub
        End If

    End Sub
#End Region

#Region "LookupButton4_Click"
    ''' <summary>
    ''' Same steps as LookupButton1_Click, applied to Recipient4Box.
    ''' </summary>
    Private Sub LookupButton4_Click(ByVal sender As Object _
                                    , ByVal e As System.EventArgs
                                   ) Handles LookupButton4.Click

        'controle e variavel
        Dim X As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)

        'Se foi selecionado o item
        If FormStateHelpers.ShowLookupDialog("Boxes_Expande", New Object() {Me.Recipient4Box, X}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then

            Me.Recipient4Box.Text = _
                LCase(Trim(Me.Recipient4Box.Text)) + "; " _
                + StrConv(Trim(X.Text), VbStrConv.ProperCase) + " "

        End If
        X = Nothing

        'email
        If Not Trim(Me.Recipient4Box.Text) = String.Empty AndAlso (InStr(1, Me.Recipient4Box.Text, "@") = 0) Then
            'informa da necessidade de email e zona
            NORRARA.Geral.MsgBox( _
                "Favor preencher apenas com Email(s) " + Chr(41) + "." _
                , MsgBoxStyle.Exclamation _
                , String.Empty _
                )
            Me.Recipient4Box.Text = String.Empty
            Exit Sub
        End If

    End Sub
#End Region

#Region "LookupButton5_Click"
    ''' <summary>
    ''' Same steps as LookupButton1_Click, applied to Recipient5Box.
    ''' </summary>
    Private Sub LookupButton5_Click(ByVal sender As Object _
                                    , ByVal e As System.EventArgs
                                   ) Handles LookupButton5.Click

        'controle e variavel
        Dim X As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)

        'Se foi selecionado o item
        If FormStateHelpers.ShowLookupDialog("Boxes_Expande", New Object() {Me.Recipient5Box, X}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then

            Me.Recipient5Box.Text = _
                LCase(Trim(Me.Recipient5Box.Text)) + "; " _
                + StrConv(Trim(X.Text), VbStrConv.ProperCase) + " "

        End If
        X = Nothing

        'email
        If Not Trim(Me.Recipient5Box.Text) = String.Empty AndAlso (InStr(1, Me.Recipient5Box.Text, "@") = 0) Then
            'informa da necessidade de email e zona
            NORRARA.Geral.MsgBox( _
                "Favor preencher apenas com Email(s) " + Chr(41) + "." _
                , MsgBoxStyle.Exclamation _
                , String.Empty _
                )
            Me.Recipient5Box.Text = String.Empty
            Exit Sub
        End If

    End Sub
#End Region

#Region "public void Initialize()"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' Inicializa os valores dos componentes
    ''' </summary>
    ''' -----------------------------------------------------------------------
    Public Sub Initialize(Optional ByVal ForceInicialize As Boolean = False)

        ' A Static local inside an instance method keeps its value per form instance. Only the
        ' first call, or one with ForceInicialize set to True, clears the properties and rebuilds
        ' the list.
        Static initialized As Boolean

        If ForceInicialize OrElse Not initialized Then

            ' Clearing happens when Load calls this method, so values assigned to these three
            ' properties before the form loads are lost. ProcessCode and UseSmtp are kept.
            Me.Subject = String.Empty
            Me.SenderAddress = String.Empty
            Me.RecipientList = String.Empty

            'define o foco inicial
            Me.ListaCliente()
            ' Starts with focus on the recipient list.
            Me.clb_Destinatario.Select()

            initialized = True

        End If

    End Sub
#End Region

#Region "DocumentMailForm_Load"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' Inicializa a Tela
    ''' </summary>
    ''' -----------------------------------------------------------------------
    Private Sub DocumentMailForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'icone do windows
        Me.Icon = ResourceLoader.LoadIcon("Email.ico", 0)
        'figura do sistema
        Me.pb_Logomarca.Image = ResourceLoader.LoadImage("logo_sem_descricao.gif", 0)
        'botoes
        Me.LookupButton1.Image = ResourceLoader.LoadImage("", 0)
        Me.LookupButton2.Image = ResourceLoader.LoadImage("", 0)
        Me.LookupButton3.Image = ResourceLoader.LoadImage("", 0)
        Me.LookupButton4.Image = ResourceLoader.LoadImage("", 0)
        Me.LookupButton5.Image = ResourceLoader.LoadImage("", 0)

        'Inicializacao
        Me.Initialize()

    End Sub
#End Region

#Region "ListaCliente"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' Lista o Titular e Dependetes
    ''' </summary>
    ''' -----------------------------------------------------------------------
    Private Sub ListaCliente()

        Dim recs As NORRARA.Dados.Recordset
        Dim query As String

        ' Clearing first means SetProcessTitle and a forced Initialize rebuild the list rather
        ' than append to it. The three fixed labels always come first, and SendDocuments
        ' recognises them by their text.
        Me.clb_Destinatario.Items.Clear()
        Me.clb_Destinatario.Items.Add("Proprietário")
        Me.clb_Destinatario.Items.Add("Emitente")
        Me.clb_Destinatario.Items.Add("Todos")

        recs = Nothing
        ' ProcessCode is concatenated as is into the where clause. Rows are ordered by holder,
        ' then by dependency type in descending order.
        query = "Select Cliente_TItular, Cliente_Dependencia_Tipo, Cliente_Nome, Cliente_Nascimento, Cliente_Cod from tcmd_cliente where cliente_os =  " & Me.ProcessCode & " Order By Cliente_TItular, Cliente_Dependencia_Tipo Desc"

        If AppSession.GetDatabase().TBExecutaSql(query, recs) > 0 Then

            Do Until recs.EOF

                ' Each item starts with the numeric client code so SendDocuments can recover it
                ' with Val, followed by the name and the birth field. A birth value of zero or
                ' less, including non-numeric text that Val turns into 0, shows a fixed
                ' placeholder date instead of its number.
                Me.clb_Destinatario.Items.Add( _
                                                CStr(Val(recs.Value("Cliente_Cod"))) + " " _
                                                & recs.Value("Cliente_Nome") _
                                                & " " _
                                                & If(Val(recs.Value("Cliente_Nascimento")) <= 0, _
                                                     "01/01/0001", _
                                                     CStr(Val(recs.Value("Cliente_Nascimento"))) + "" _
                                                     + If(Val(recs.Value("Cliente_Nascimento")) = 1, String.Empty, "")) _
                                                & "" _
                                               )

                ' Moving to the next row is required for the EOF loop to end.
                recs.MoveNext()
            Loop

        End If

        'zona objeto
        recs = Nothing

    End Sub
#End Region

#Region "AssignRecipient(ByVal codigo As Integer)"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' Adiciona o email do codigo informado no primeiro campo de destino livre
    ''' </summary>
    ''' <param name="codigo">Integer</param>
    ''' -----------------------------------------------------------------------
    Public Sub AssignRecipient(ByVal codigo As Integer)

        ' Reads a field from the staff view using only the code as criteria, then lowercases and
        ' trims it. An empty result adds nothing.
        Dim sEmail As String = LCase(Trim(AppSession.GetDatabase().TBLerCampoTabela("View_Talvetor_Staff", "", "" + CStr(codigo), False)))

        ' Skipped when the address equals any box's trimmed, lowercased text, so repeated calls
        ' with the same code don't duplicate it. The comparison is against the whole box text, so
        ' a box holding several addresses doesn't block it.
        If sEmail <> String.Empty _
            AndAlso LCase(Trim(Me.Recipient1Box.Text)) <> sEmail _
            AndAlso LCase(Trim(Me.Recipient2Box.Text)) <> sEmail _
            AndAlso LCase(Trim(Me.Recipient3Box.Text)) <> sEmail _
            AndAlso LCase(Trim(Me.Recipient4Box.Text)) <> sEmail _
            AndAlso LCase(Trim(Me.Recipient5Box.Text)) <> sEmail Then

            ' Fills the first blank box in order 1 to 5; when all five are filled, Recipient1Box
            ' is overwritten.
            If Trim(Me.Recipient1Box.Text) = String.Empty Then
                Me.Recipient1Box.Text = sEmail
            ElseIf Trim(Me.Recipient2Box.Text) = String.Empty Then
                Me.Recipient2Box.Text = sEmail
            ElseIf Trim(Me.Recipient3Box.Text) = String.Empty Then
                Me.Recipient3Box.Text = sEmail
            ElseIf Trim(Me.Recipient4Box.Text) = String.Empty Then
                Me.Recipient4Box.Text = sEmail
            ElseIf Trim(Me.Recipient5Box.Text) = String.Empty Then
                Me.Recipient5Box.Text = sEmail
            Else
                Me.Recipient1Box.Text = sEmail
            End If

        End If

    End Sub
#End Region

#Region "AddRecipient(ByVal sValor As String)"
    ''' <summary>
    ''' Uses the same slot rule as AssignRecipient but without the duplicate check and without
    ''' trimming or lowercasing. Only an exactly empty string is ignored; a whitespace-only value is
    ''' written, yet its box still counts as blank on the next call.
    ''' </summary>
    Public Sub AddRecipient(ByVal sValor As String)

        'interface
        If Not sValor = String.Empty Then

            If Trim(Me.Recipient1Box.Text) = String.Empty Then
                Me.Recipient1Box.Text = sValor
            ElseIf Trim(Me.Recipient2Box.Text) = String.Empty Then
                Me.Recipient2Box.Text = sValor
            ElseIf Trim(Me.Recipient3Box.Text) = String.Empty Then
                Me.Recipient3Box.Text = sValor
            ElseIf Trim(Me.Recipient4Box.Text) = String.Empty Then
                Me.Recipient4Box.Text = sValor
            ElseIf Trim(Me.Recipient5Box.Text) = String.Empty Then
                Me.Recipient5Box.Text = sValor
            Else
                Me.Recipient1Box.Text = sValor
            End If

        End If

    End Sub
#End Region

#Region "KeyDown"
    ''' <summary>
    ''' F2 in a box runs the same handler as its button through PerformClick, so the "@" validation
    ''' after the dialog also applies.
    ''' </summary>
    Private Sub Recipient1Box_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Recipient1Box.KeyDown

        If e.KeyCode = Windows.Forms.Keys.F2 Then

            Me.LookupButton1.PerformClick()

        End If

    End Sub

    ''' <summary>
    ''' Same F2 shortcut, applied to the second box.
    ''' </summary>
    Private Sub Recipient2Box_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Recipient2Box.KeyDown

        If e.KeyCode = Windows.Forms.Keys.F2 Then

            Me.LookupButton2.PerformClick()

        End If

    End Sub

    ''' <summary>
    ''' Same F2 shortcut, applied to the third box.
    ''' </summary>
    Private Sub Recipient3Box_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Recipient3Box.KeyDown

        If e.KeyCode = Windows.Forms.Keys.F2 Then

            Me.LookupButton3.PerformClick()

        End If

    End Sub

    ''' <summary>
    ''' Same F2 shortcut, applied to the fourth box.
    ''' </summary>
    Private Sub Recipient4Box_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Recipient4Box.KeyDown

        If e.KeyCode = Windows.Forms.Keys.F2 Then

            Me.LookupButton4.PerformClick()

        End If

    End Sub

    ''' <summary>
    ''' Same F2 shortcut, applied to the fifth box.
    ''' </summary>
    Private Sub Recipient5Box_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Recipient5Box.KeyDown

        If e.KeyCode = Windows.Forms.Keys.F2 Then

            Me.LookupButton5.PerformClick()

        End If

    End Sub

#End Region

End Class
