' Lets the user enter a database connection (type, server, database, user and password) and
' exchanges it as an InfoDB value or its XML. LimpaCampos fills the type combo, which the other
' methods rely on to find or select a type. Changing the type resets user, password and server to
' defaults, so the loaders set the combo first and the text fields after it. The OK handler
' validates before closing, Button1 test-opens the connection, and cmdReleer lists saved
' PostgreSQL connections from DatabaseLoader to fill the form.
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Formatacao
Imports NORRARA.Dados
Imports NORRARA.Visual.WinForms
Imports NORRARA.Visual.WinForms.Base

Public Class ConnectionSettingsForm

    ''' <summary>
    ''' Packs the current field values into an InfoDB and returns its XML, the form
    ''' CarregaString(String) reads back. Tipo is taken from the number that starts each combo item,
    ''' as LimpaCampos writes it.
    ''' </summary>
    Function RetornaString() As String

        Dim X As NORRARA.Dados.InfoDB

        With X

            .Servidor = Me.TextServidor.Text
            .BaseDados = Me.TextBaseDados.Text
            .Driver = String.Empty
            .Tipo = ValInt(Me.cmbTipoBaseDados.Text)
            .Usuario = Me.TextUsuario.Text
            .Senha = Me.TextCodigoSQL.Text
            .CharSet = String.Empty
            ' CaseSensitive is True only for Firebird; Driver and CharSet are always stored empty.
            .CaseSensitive = .Tipo = NORRARA.Dados.TiposBaseDados.Firebird_FB

        End With

        Return X.ToXml

    End Function

    ''' <summary>
    ''' Parses the XML and shows its values. The combo is set first because a change of selection
    ''' runs the type handler, which overwrites user, password and server with defaults; the text
    ''' fields assigned afterwards replace those defaults.
    ''' </summary>
    Sub CarregaString(Campo As String)
        Dim X As New NORRARA.Dados.InfoDB
        X.FromXml(Campo)
        Me.cmbTipoBaseDados.SelectedIndex = NORRARA.Visual.WinForms.Base.LocalizaItemCombo(Me.cmbTipoBaseDados, CStr(X.Tipo), True, True, -1)
        Me.TextServidor.Text = X.Servidor
        Me.TextBaseDados.Text = X.BaseDados
        Me.TextUsuario.Text = X.Usuario
        Me.TextCodigoSQL.Text = X.Senha
    End Sub

    ''' <summary>
    ''' Same as the String overload, but takes an already parsed InfoDB, as the saved-connections
    ''' menu supplies.
    ''' </summary>
    Sub CarregaString(ByRef Dados As NORRARA.Dados.InfoDB)
        Me.cmbTipoBaseDados.SelectedIndex = NORRARA.Visual.WinForms.Base.LocalizaItemCombo(Me.cmbTipoBaseDados, CStr(Dados.Tipo), True, True, -1)
        Me.TextServidor.Text = Dados.Servidor
        Me.TextBaseDados.Text = Dados.BaseDados
        Me.TextUsuario.Text = Dados.Usuario
        Me.TextCodigoSQL.Text = Dados.Senha
    End Sub

    ''' <summary>
    ''' Test-opens a BaseDadosX with the entered values and reports the outcome in a message box.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim X As New NORRARA.Dados.BaseDadosX
        Dim itens As String = Me.TextBaseDados.Text
        Dim usuario As String = Me.TextUsuario.Text
        Dim senha As String = Me.TextCodigoSQL.Text
        Dim bCriarSeNecessario As Boolean = True
        Dim strFicheiroLogs As String = String.Empty
        Dim strClientName As String = Me.TextServidor.Text
        Dim typSGBD As Int16
        typSGBD = ValInt(Me.cmbTipoBaseDados.Text)
        Dim useBD2 As Boolean = True
        Dim useNettrans As Boolean = True
        Dim strAppName As String = "Quadatro"
        Dim etem As Boolean = False
        Dim strMsgErro As String = String.Empty
        If X.DBAbrir(itens, usuario, senha, bCriarSeNecessario, strFicheiroLogs, strClientName, CType(typSGBD, NORRARA.Dados.TiposBaseDados), useBD2, useNettrans, strAppName, etem, strMsgErro) = True Then
            MsgBox("Ligação Efetuada com Sucesso!", MsgBoxStyle.Information, String.Empty)
        Else
            MsgBox("Existem Problemas na Ligação!", MsgBoxStyle.Exclamation, String.Empty)
        End If

    End Sub

    ''' <summary>
    ''' Acts only while the combo is enabled, so LimpaCampos can refill it without triggering this.
    ''' It shows the credential fields and sets type defaults; a type matching neither case leaves
    ''' user and password unchanged and the server empty.
    ''' </summary>
    Private Sub cmbTipoBaseDados_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoBaseDados.SelectedIndexChanged

        If Me.cmbTipoBaseDados.Enabled = True Then
            Me.TextServidor.Visible = True
            Me.TextCodigoSQL.Visible = True
            Me.TextUsuario.Visible = True
            Me.Label12.Visible = True
            Me.TextCodigoSQL.Visible = True
            Me.TextUsuario.Visible = True

            Me.TextServidor.Text = String.Empty

            Select Case ValInt(Me.cmbTipoBaseDados.Text)

                Case NORRARA.Dados.TiposBaseDados.Postgres
                    Me.TextUsuario.Text = "postgres"
                    Me.TextCodigoSQL.Text = String.Empty
                    ' The hint suffix makes the server text non-empty, so it passes the OK check
                    ' unless the user clears it.
                    Me.TextServidor.Text = RetornaNomeMaquina() & " (ou outro servidor)"
                Case NORRARA.Dados.TiposBaseDados.Firebird_FB
                    Me.TextUsuario.Text = "SYSDBA"
                    Me.TextCodigoSQL.Text = String.Empty
                    Me.TextServidor.Text = RetornaNomeMaquina()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' DialogResult starts as None so the dialog stays open on a failed check. Checks run server,
    ''' type, user, stopping at the first failure and focusing it; server and user count only while
    ''' visible.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click

        Me.DialogResult = DialogResult.None

        If Me.TextServidor.Visible = True And Trim(Me.TextServidor.Text) = String.Empty Then
            MsgBox("Introduza um Servidor!", MsgBoxStyle.Exclamation, String.Empty)
            Me.TextServidor.Focus()
            Me.TextServidor.Select()

        ElseIf Trim(Me.cmbTipoBaseDados.Text) = String.Empty Then
            MsgBox("Seleccione uma base de Dados!", MsgBoxStyle.Exclamation, String.Empty)
            Me.cmbTipoBaseDados.Focus()
            Me.cmbTipoBaseDados.Select()

        ElseIf Me.TextUsuario.Visible = True And Trim(Me.TextUsuario.Text) = String.Empty Then
            MsgBox("Introduza um Usuario!", MsgBoxStyle.Exclamation, String.Empty)
            Me.TextUsuario.Focus()
            Me.TextUsuario.Select()

        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' Disables the combo while refilling it, then calls the handler once directly to apply
    ''' PostgreSQL defaults. Only PostgreSQL is offered, so index 0 is that type.
    ''' </summary>
    Sub LimpaCampos()

        Me.cmbTipoBaseDados.Enabled = False
        Me.cmbTipoBaseDados.Items.Clear()
        Me.cmbTipoBaseDados.Items.Add(CStr(NORRARA.Dados.TiposBaseDados.Postgres) & ": PostgreSQL Server")
        Me.cmbTipoBaseDados.SelectedIndex = 0
        Me.cmbTipoBaseDados.Enabled = True
        cmbTipoBaseDados_SelectedIndexChanged(Me.cmbTipoBaseDados, New EventArgs())

    End Sub

    Private Sub cmdReleer_Click(sender As Object, e As EventArgs) Handles cmdReleer.Click

        Dim OLLE As New NORRARA.Visual.WinForms.PopUpMenu
        OLLE.Title = "Ligações Disponíveis:"

        OLLE.AddMenu("Limpar", "Limpar", False, False, True, True, Nothing)
        OLLE.AddMenu("Fechar", "Fechar", False, False, True, True, Nothing)

        Dim Lista() As NORRARA.Dados.InfoDB

        Lista = New DatabaseLoader().LoadDatabases()

        If Not Lista Is Nothing AndAlso Lista.Length > 0 Then
            OLLE.AddMenu("Ligações", String.Empty, False, False, True, True, Nothing)

            ' nIndiceX counts every Lista entry, including skipped non-PostgreSQL ones, so a tag's
            ' number minus one is its position in Lista. With Lista holding Firebird, A and B
            ' (both PostgreSQL), A gets frmpopMenuX2 and B frmpopMenuX3.
            Dim nIndiceX As Int32 = 1
            Dim X As NORRARA.Dados.InfoDB

            For Each X In Lista
                If X.Tipo = TiposBaseDados.Postgres Then
                    OLLE.AddMenu(X.BaseDados, "frmpopMenuX" & CStr(nIndiceX), False, False, True, True, Nothing)
                End If
                nIndiceX = nIndiceX + 1
            Next

        End If

        Dim Resposta As String = OLLE.ShowPopupMenu(CType(Me.cmdReleer, Control))
        ' Limpar and Fechar both reselect the first type and put a server hint in place; Limpar
        ' uses localhost, Fechar the machine name.
        Select Case Resposta
            Case "Limpar"
                Me.cmbTipoBaseDados.SelectedIndex = 0
                Me.TextServidor.Text = "localhost (ou outro servidor)"
            Case "Fechar"
                Me.cmbTipoBaseDados.SelectedIndex = 0
                Me.TextServidor.Text = RetornaNomeMaquina() & " (ou outro servidor)"
            Case Else
                ' The tag's digits pick the entry: frmpopMenuX3 gives 3 and loads Lista(2). An
                ' answer without this prefix changes nothing.
                If Resposta.StartsWith("frmpopMenuX") = True Then
                    Dim nValor As Int32
                    nValor = ValInt(NORRARA.Formatacao.So_Numeros(Resposta, False))
                    If nValor > 0 Then
                        CarregaString(Lista(nValor - 1))
                    End If
                End If
        End Select

        Lista = Nothing

    End Sub
End Class
