''' <summary>
''' Lets the user choose a database type, server, database name and credentials, and moves them to
''' and from an InfoDB connection description serialized as XML. Initialize fills the type combo
''' with one SQL Server entry and then runs the type-change handler so the dependent fields are
''' reset. LoadConnection pushes a stored InfoDB into the controls, and BuildConnectionXml reads
''' them back out. The OK handler validates the fields and sets DialogResult, the test button tries
''' a connection, and the browse button offers preset servers plus saved SQL Server connections.
''' </summary>
Public Class ConnectionForm
    ''' <summary>
    ''' Set by Initialize; once True, a call to Initialize(False) leaves the combo as it is.
    ''' </summary>
    Dim inicializado As Boolean

    Public Overloads Function BuildConnectionXml() As String
        Dim nInfoDb As New NORRARA.Dados.InfoDB()

        nInfoDb.Servidor = ServerName.Text
        nInfoDb.BaseDados = txtBase.Text
        nInfoDb.Driver = String.Empty
        ' Combo items begin with the numeric type value (see Initialize), so the type is recovered
        ' by converting the combo text with ValInt.
        nInfoDb.Tipo = NORRARA.Numeros.ValInt(cboTipoDB.Text)
        nInfoDb.Usuario = UserName.Text
        nInfoDb.Senha = Password.Text
        nInfoDb.CharSet = String.Empty
        ' Case sensitivity is on only for Firebird; every other type gets False.
        nInfoDb.CaseSensitive = IIf(nInfoDb.Tipo = NORRARA.Dados.TiposDB.Firebird, True, False)

        Return nInfoDb.ToXml()
    End Function

    ''' <summary>
    ''' Retorna dados de string xml para as caixas de edição
    ''' </summary>
    ''' <param name="Config">String xml de configuração</param>
    Public Overloads Sub LoadConnection(ByVal Config As String)
        Dim nInfoDb As New NORRARA.Dados.InfoDB()

        ' Parses XML such as the output of BuildConnectionXml. Driver, CharSet and CaseSensitive
        ' have no control on this form and are not shown.
        nInfoDb.FromXml(Config)
        ' The type must be set before the server, because a change of selected index runs
        ' cboTipoDB_SelectedIndexChanged, which clears ServerName.
        cboTipoDB.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(cboTipoDB, CStr(nInfoDb.Tipo), True, True, -1)
        ServerName.Text = nInfoDb.Servidor
        txtBase.Text = nInfoDb.BaseDados
        UserName.Text = nInfoDb.Usuario
        Password.Text = nInfoDb.Senha
    End Sub

    ''' <summary>
    ''' Retorna dados nas caixas de texto
    ''' </summary>
    ''' <param name="InfoDb">Variavel de configuração de conexão com o banco de dados</param>
    Public Overloads Sub LoadConnection(ByRef InfoDb As NORRARA.Dados.InfoDB)

        ' Same order as the XML overload: select the type first so that the handler's clearing of
        ' the server happens before the server is filled.
        cboTipoDB.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(cboTipoDB, CStr(InfoDb.Tipo), True, True, -1)
        ServerName.Text = InfoDb.Servidor
        txtBase.Text = InfoDb.BaseDados
        UserName.Text = InfoDb.Usuario
        Password.Text = InfoDb.Senha
    End Sub

    Private Sub cmdTeste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTeste.Click
        Dim db As New NORRARA.Dados.BaseDadosX

        ' Opens a throwaway connection with the values on screen, only to report success or
        ' failure; the type again comes from the numeric prefix of the combo text.
        If db.DBAbrir(txtBase.Text, UserName.Text, Password.Text, True, String.Empty, _
                      ServerName.Text, NORRARA.Numeros.ValInt(cboTipoDB.Text), True, True, "ENLACE", False, String.Empty) Then
            NORRARA.Geral.MsgBox(My.Resources.msgSucessoConexao, MsgBoxStyle.Information, String.Empty)
        Else
            NORRARA.Geral.MsgBox(My.Resources.msgFalhaConexao, MsgBoxStyle.Exclamation, String.Empty)
        End If
    End Sub

    Private Sub cboTipoDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTipoDB.SelectedIndexChanged
        ' Initialize disables the combo while it rebuilds the items, so this check skips the reset
        ' during the fill; Initialize then calls this handler itself.
        If cboTipoDB.Enabled Then
            ServerName.Visible = True
            ServerLabel.Visible = True
            PasswordLabel.Visible = True
            UserLabel.Visible = True
            Password.Visible = True
            UserName.Visible = True
            ' Any type change wipes the server. Only Access gets defaults: user Admin, an empty
            ' password and the local machine name.
            ServerName.Text = String.Empty
            Select Case NORRARA.Numeros.ValInt(cboTipoDB.Text)
                Case NORRARA.Dados.TiposDB.Access
                    UserName.Text = "Admin"
                    Password.Text = String.Empty
                    ServerName.Text = NORRARA.Geral.NomeMaquina() & ""
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Botão OK, valida se todos os campos foram preenchidos
    ''' </summary>
    Private Sub cmdatualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Starts as None so that an early Exit Sub on a failed check keeps the dialog open; only
        ' passing every check sets OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.None

        ' Server and user are required only while their boxes are visible, but the database name
        ' is always required. Trim makes whitespace-only input count as blank.
        If ServerName.Visible And Trim(ServerName.Text) = String.Empty Then
            NORRARA.Geral.MsgBox(My.Resources.msgServidorBranco, MsgBoxStyle.Exclamation, String.Empty)
            ServerName.Focus()
            ServerName.Focus()
            Exit Sub
        End If

        If Trim(txtBase.Text) = String.Empty Then
            NORRARA.Geral.MsgBox(My.Resources.msgBaseDadosBranco, MsgBoxStyle.Exclamation, String.Empty)
            txtBase.Focus()
            txtBase.Focus()
            Exit Sub
        End If

        If UserName.Visible And Trim(UserName.Text) = String.Empty Then
            NORRARA.Geral.MsgBox(My.Resources.msgUsuarioBranco, MsgBoxStyle.Exclamation, String.Empty)
            UserName.Focus()
            UserName.Focus()
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Public Sub Initialize(Optional ByVal reInit As Boolean = True)
        ' Runs when reInit is True, which is the default, or on the first call.
        If reInit Or Not inicializado Then
            cboTipoDB.Enabled = False

            cboTipoDB.Items.Clear()
            cboTipoDB.Items.Add(CStr(NORRARA.Dados.TiposDB.SQLServer) & My.Resources.CaixaItemFreeTDS_C___9)
            cboTipoDB.SelectedIndex = 0

            cboTipoDB.Enabled = True

            ' Called directly because the combo was disabled when SelectedIndex was set, so the
            ' handler did not reset the fields then.
            cboTipoDB_SelectedIndexChanged(cboTipoDB, New EventArgs)

            inicializado = True
        End If
    End Sub

    Private Sub cmdBuscarConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim mPOpUpDBS As New NORRARA.Visual.PopUpMenu

        mPOpUpDBS.Title = My.Resources.MenuModelosConexoes_C___22
        mPOpUpDBS.AddMenu(My.Resources.TalbetixUserConexoes_C___24, My.Resources.MUserConexoes_C___23, False, False, True, True, Nothing)
        mPOpUpDBS.AddMenu(My.Resources.ConexoesAnteriores, My.Resources.DBAnteriores_C___28, False, False, True, True, Nothing)

        ' Counter a is the 1-based position in vDBS. It advances for every entry, including those
        ' that are not SQL Server, so a menu tag maps straight back to the array. For example, if
        ' the third entry is SQL Server, its tag ends in 3 and it loads vDBS(2).
        Dim vDBS() As NORRARA.Dados.InfoDB = (New DatabaseConnectionManager).LoadSavedDatabases()

        Dim a As Integer = 1
        If Not IsNothing(vDBS) AndAlso vDBS.Length > 0 Then
            mPOpUpDBS.AddMenu(My.Resources.msgHistoriodeConexoes, String.Empty, False, False, True, True, Nothing)

            Dim mDB As NORRARA.Dados.InfoDB
            For Each mDB In vDBS
                If mDB.Tipo = NORRARA.Dados.TiposDB.SQLServer Then
                    mPOpUpDBS.AddMenu(mDB.BaseDados, My.Resources.DSN_3 & a, False, False, True, True, Nothing)

                End If
                a += 1
            Next mDB
        End If

        Dim retorno As String = mPOpUpDBS.ShowPopupMenu(BrowseButton)
        Select Case retorno
            Case My.Resources.MUserConexoes_C___23
                ' Both presets first select the only combo item and then set the server, so a
                ' clearing by the change handler cannot overwrite it.
                cboTipoDB.SelectedIndex = 0
                ServerName.Text = "<Da rede>\SelmeRen"
            Case My.Resources.DBAnteriores_C___28
                cboTipoDB.SelectedIndex = 0
                ServerName.Text = NORRARA.Geral.NomeMaquina & ""
            Case Else
                If retorno.StartsWith(My.Resources.DSN_3) Then
                    ' Takes the digits from the tag to recover the position; a result of 0 or less
                    ' loads nothing.
                    a = NORRARA.Numeros.ValInt(NORRARA.Formatacao.So_Numeros(retorno, False))
                    If a > 0 Then
                        Call LoadConnection(vDBS(a - 1))
                    End If
                End If
        End Select

        Erase vDBS
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
    End Sub

    Private Sub ConnectionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Usa o icone da aplicação
        Me.Icon = NORRARA.ResLib.RecIcone(My.Resources.TalbetixFavicon, 0)
    End Sub
End Class
