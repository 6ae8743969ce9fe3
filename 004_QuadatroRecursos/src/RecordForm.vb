' Maintains one table's records, keyed by an integer code, in a form where the code box drives
' everything. Any change to TexTBCodigo's text runs a lookup that fills the phone and reference
' boxes, unless CXNBloquear is checked. New, delete, save, quick search and the four navigation
' buttons all work by changing or reading that code. FInfo shows the record state: Gray for a new
' code, Clear for a loaded or saved row, Error for a code with no row. Initialize must run once,
' from Load, before the form is used.
Option Explicit On

Imports NORRARA.Geral
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms


Public NotInheritable Class RecordForm

#Region "Formulário"

    Private Sub BtBExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtBExcluir.Click

        ' Delete runs only if the access check for delete mode passes; the form stays disabled
        ' during the database call so no input lands mid-delete.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645798), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Me.Enabled = False

            'Apaga registro
            Dim apagou As Boolean = AppSession.GetDatabase().TBApagaRegistro( _
                StringResources.GetCachedString(1276789035), StringResources.GetCachedString(1276644309) & Val(Me.TexTBCodigo.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

            Me.Enabled = True
            ' After a successful delete the flag becomes Error, the same state
            ' TexTBCodigo_TextChanged sets for a code with no row. On failure a new record stays
            ' Gray; otherwise the flag is cleared.
            Me.FInfo.Signal(If(apagou, NORRARA.Visual.InfoFlag.Flags.Error, If(Me.FInfo.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Clear)))
        End If
    End Sub

    Private Sub BtBGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtBGravar.Click

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645798), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then

            ' Both the code and the phone must be filled before anything else is checked.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}, New System.Windows.Forms.TextBox() {Me.TexTBCodigo, Me.ApTxBTelefone}, True) Then

                ' Val gives 0 for non-numeric text, so text like "abc" is rejected here along with
                ' 0 and negative codes.
                If Val(Me.TexTBCodigo.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(Me.TexTBCodigo, True, True)
                    Exit Sub
                End If

                Me.Enabled = False

                'SE É UM NOVO REGISTRO MAS TB ID DEFINIDO E JA EXISTE REGISTRO COM A DEFINICAO CHAMA CONTROLE DE EDITAR(CORREÇÃO ERRO RARO)
                If Me.FInfo.IsGray And
                    AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276789035), StringResources.GetCachedString(1276644309) & Val(Me.TexTBCodigo.Text), True, StringResources.GetCachedString(1276682617)) Then
                    ' With CXNBloquear checked, the new code set by BtBNovo_Click does not trigger
                    ' a lookup, so the phone and reference the user typed are kept and saved under
                    ' the fresh code instead of the taken one.
                    Me.CXNBloquear.Checked = True 'RESETA CONTROLE DE EDICAO DE REGISTROS NAO BLOQUEADO
                    Me.BtBNovo_Click(Me.BtBNovo, New System.EventArgs)
                    Me.CXNBloquear.Checked = False 'RESTAURA CONTROLE DE EDICAO DE REGISTROS NAO BLOQUEADO
                End If

                'GRAVA REGISTRO
                Dim gravou As Boolean = AppSession.GetDatabase().TBGravaRegistro( _
                    StringResources.GetCachedString(1276789035), _
                    New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303)}, _
                    New Object() {Val(Me.TexTBCodigo.Text), Me.ApTxBTelefone.Text, Me.ApTxBReferencia.Text}, _
                    StringResources.GetCachedString(1276644309) & Val(Me.TexTBCodigo.Text), True, True, _
                    StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), _
                    True, False, False, String.Empty, String.Empty)

                Me.Enabled = True
                ' On success the flag is cleared; on failure a new record stays Gray and an
                ' existing one shows Error.
                Me.FInfo.Signal(If(gravou, NORRARA.Visual.InfoFlag.Flags.Clear, If(Me.FInfo.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Error)))
            End If
        End If
    End Sub

    Private Sub BtNPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNPrimeiro.Click
        Movimenta(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub BtNAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNAnterior.Click
        Movimenta(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub BtNProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNProximo.Click
        Movimenta(NORRARA.Dados.TiposMov.Próximo)
    End Sub

    Private Sub BtNUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNUltimo.Click
        Movimenta(NORRARA.Dados.TiposMov.Último)
    End Sub

    Private Sub Movimenta(ByVal tipo As NORRARA.Dados.TiposMov)
        ' The current code is passed as the starting point, together with TexTBCodigo. Any text
        ' TBMovimenta writes into that box passes through TexTBCodigo_TextChanged, which loads the
        ' matching fields.
        AppSession.GetDatabase().TBMovimenta( _
            StringResources.GetCachedString(1276789035), StringResources.GetCachedString(1276644309) & Val(Me.TexTBCodigo.Text), StringResources.GetCachedString(1276644844), Me.TexTBCodigo, tipo, String.Empty, False, String.Empty)
    End Sub

    Private Sub BtBNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtBNovo.Click
        With Me.TexTBCodigo
            ' Setting a new code fires TextChanged. Normally the lookup finds nothing, so the
            ' fields are emptied and flagged Error; the Gray signal below then overrides that
            ' flag.
            .Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276789035), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        End With
        Forms.Foco(Me.TexTBCodigo, True, True)
        Me.FInfo.Signal(NORRARA.Visual.InfoFlag.Flags.Gray)
    End Sub

    Private Sub BPQRapida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BPQRapida.Click
        ' The quick search dialog is given TexTBCodigo as its target, so a chosen record arrives
        ' through the code box like any other code change.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645798), Me.TexTBCodigo, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

#End Region

#Region "Carregamento e fechamento formulário"

    Private Sub RecordForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ' The main window's window list is refreshed on both open and close so it reflects this
        ' form.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub

    Private Sub RecordForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Set once Initialize has run, so a later call without forcar does not reset the form.
    ''' </summary>
    Private Carregado As Boolean

    Public Overloads Sub Initialize(Optional ByVal forcar As Boolean = False)
        If forcar OrElse Not Me.Carregado Then
            ' FInfo must be started with the code box before any Signal calls, including the one
            ' in BtBNovo_Click below.
            Me.FInfo.Start(New System.Windows.Forms.Control() {Me.TexTBCodigo})
            Me.TexTBCodigo.Configura(TiposDados.Inteiro, Me.BPQRapida, Nothing, 0, False)

            'Novo registro
            Me.BtBNovo_Click(Nothing, Nothing)
            Me.Carregado = True
        End If
    End Sub

    Private Sub TexTBCodigo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TexTBCodigo.TextChanged
        Dim ale As NORRARA.Dados.Recordset = Nothing

        'É necessário checar o CB para evitar dupla busca
        If Not Me.CXNBloquear.Checked Then

            ' FInfo is disabled while the fields are overwritten and enabled again once the result
            ' flag is set.
            Me.FInfo.Disabled = True
            'Tenta carregar um registro
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276819814) & Val(Me.TexTBCodigo.Text), ale, String.Empty, True, String.Empty, False) > 0 Then

                Me.ApTxBTelefone.Text = ale.Value(StringResources.GetCachedString(1276650351))
                Me.ApTxBReferencia.Text = ale.Value(StringResources.GetCachedString(1276644303))
                Me.FInfo.Signal(NORRARA.Visual.InfoFlag.Flags.Clear)
            Else
                Me.ApTxBTelefone.Text = String.Empty
                Me.ApTxBReferencia.Text = String.Empty
                Me.FInfo.Signal(NORRARA.Visual.InfoFlag.Flags.Error)
            End If
            ale = Nothing
            Me.FInfo.Disabled = False
        End If
    End Sub

#End Region

End Class
