' Maintains rows of the RegistosCodigos table, keyed by a numeric code, through buttons that save,
' delete, move between rows, search and allocate a new code. The code box drives the form: each
' change to its text reloads description, notes and type from the table and signals the status
' flag as found (ok) or missing (red). A gray flag marks a freshly allocated code, which changes
' how save and delete report failure. LockCheckBox is shared state that lets save replace the code
' without the reload wiping the typed fields. Initialize must run first, from Load, to fill the
' type list, configure the code box and allocate a starting code.
Option Explicit On

Imports NORRARA
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms
Imports NORRARA.Dados

Partial Public NotInheritable Class RecordMaintenanceForm6

    Private Sub btnExcluir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click
        If AccessControl.CheckAccess("Tabela", "Registros", DialogMode.Excluir, True, String.Empty, False) Then
            ' The form stays disabled while the database call runs, so no other button can act on
            ' the row mid-delete.
            Enabled = False
            Dim result As Boolean = AppSession.GetDatabase().TBApagaRegistro("RegistosCodigos", "CODCorrente = " & CDbl(Val(CodeBox.Text)), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            If result AndAlso AppSession.ActiveHandle IsNot Nothing Then AppSession.ActiveHandle.vcy()
            Enabled = True
            ' After a successful delete the code no longer exists, so the flag goes red; on
            ' failure a new record stays gray and an existing one stays ok.
            StatusFlag.Signal(If(result, InfoFlag.Flags.FlagRed,
                        If(StatusFlag.IsGray, InfoFlag.Flags.FlagGray, InfoFlag.Flags.FlagOk)))
        End If
    End Sub

    Private Sub btnGravar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        Dim Campos(3) As String
        Dim Valores(3) As Object

        If Not AccessControl.CheckAccess("Tabela", "Registros", DialogMode.Gravar, True, String.Empty, False) Then Return

        Dim NomesCampos As String() = {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}
        Dim Controles As Object = New System.Windows.Forms.TextBox() {CodeBox, DescriptionBox}
        If Not FormStateHelpers.ValidateRequiredFields(NomesCampos, Controles, True) Then Return

        ' Val gives 0 for empty or non-numeric text and keeps the sign, so "", "abc" and "-3" are
        ' all refused here.
        If Val(CodeBox.Text) <= 0 Then
            Geral.MsgBox("Introduza um codigo", MsgBoxStyle.Exclamation, String.Empty)
            Foco(CodeBox, True, True)
            Return
        End If

        Enabled = False

        ' A new record whose code already exists gets a fresh code instead. Checking the lock
        ' first makes the code-box change exit early, so the typed description, notes and type
        ' survive and are saved under the new code.
        If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste("RegistosCodigos", "CODCorrente = " & CDbl(Val(CodeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
            'Se o registro existe e o estado é novo
            LockCheckBox.Checked = True
            btnNovo_Click(NewButton, New EventArgs())
            LockCheckBox.Checked = False 'Para não conservar o estado
        End If

        Campos(0) = "CODCorrente"
        Campos(1) = "Nome"
        Campos(2) = "Obs"
        Campos(3) = "Tipo"

        Valores(0) = CDbl(Val(CodeBox.Text))
        Valores(1) = DescriptionBox.Text
        Valores(2) = NotesBox.Text
        ' The type is stored as the combo index, where 0 is the "Selecionar" placeholder.
        Valores(3) = TypeCombo.SelectedIndex

        Dim result As Boolean = AppSession.GetDatabase().TBGravaRegistro("RegistosCodigos", Campos, Valores, "CODCorrente = " & CDbl(Val(CodeBox.Text)), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
        ' CInt rounds the code, so a typed "12.6" is passed on as 13. Nothing is notified unless
        ' the save succeeded.
        If result AndAlso AppSession.ActiveHandle IsNot Nothing Then AppSession.ActiveHandle.amr(CInt(Val(CodeBox.Text)), False)

        Enabled = True
        ' A failed save keeps gray for a new record and red for an existing one.
        StatusFlag.Signal(If(result, InfoFlag.Flags.FlagOk,
                    If(StatusFlag.IsGray, InfoFlag.Flags.FlagGray, InfoFlag.Flags.FlagRed)))
    End Sub

    Private Sub btnPrimeiro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FirstButton.Click
        TBMovimenta(TiposMov.Primeiro)
    End Sub

    Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviousButton.Click
        TBMovimenta(TiposMov.Anterior)
    End Sub

    Private Sub btnProximo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        TBMovimenta(TiposMov.Proximo)
    End Sub

    Private Sub btnUltimo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LastButton.Click
        TBMovimenta(TiposMov.Ultimo)
    End Sub

    Private Sub TBMovimenta(ByVal tMovimento As TiposMov)
        ' The current code is the starting point of the move, and the code box itself is handed to
        ' the database helper.
        AppSession.GetDatabase().TBMovimenta("RegistosCodigos", "CODCorrente = " & CDbl(Val(CodeBox.Text)), "CODCorrente", CodeBox, tMovimento, String.Empty, False, String.Empty)
    End Sub

    Private Sub btnNovo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewButton.Click
        ' Setting the text fires the code-box handler, which finds no row and signals red. The
        ' gray signal afterwards must come last to mark the record as new.
        CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo("RegistosCodigos", "CODCorrente", String.Empty, False, True, False, String.Empty, String.Empty)
        Foco(CodeBox, True, True)
        StatusFlag.Signal(InfoFlag.Flags.FlagGray)
    End Sub

    Private Sub btnPesquisa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog("Tabela", CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub CamposTabela_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)

        Initialize()
    End Sub

    Private Sub CamposTabela_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal Force As Boolean = False)
        ' Repeat calls do nothing unless Force is passed, because FirstUsage is set at the end of
        ' the first run.
        If Force OrElse Not FirstUsage Then
            StatusFlag.Start(New System.Windows.Forms.Control() {CodeBox})
            TypeCombo.Items.Clear()
            TypeCombo.Items.Add("Selecionar")
            TypeCombo.Items.Add("Médico")
            TypeCombo.Items.Add("Enfermeiro")
            TypeCombo.Items.Add("Administrativo")
            TypeCombo.SelectedIndex = 0

            CodeBox.Configura(TiposDados.Numerico, QuickSearchButton, Nothing, 0, False)

            ' This allocates the first code before the user types; sender and arguments are not
            ' used.
            btnNovo_Click(Nothing, Nothing)

            FirstUsage = True
        End If
    End Sub

    Private Shadows FirstUsage As Boolean


    Private Sub txtCodigo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CodeBox.TextChanged
        Dim rs As Recordset = Nothing

        ' Save sets the lock while it replaces a code that is already taken.
        If LockCheckBox.Checked Then Exit Sub 'Para controlar as chamadas de texchanged
        StatusFlag.Disabled = True

        ' Non-numeric text is looked up as code 0.
        Dim Rows As Integer = AppSession.GetDatabase().TBExecutaSql("Select * from RegistosCodigos where CODCorrente = " & CDbl(Val(CodeBox.Text)), rs, String.Empty, True, String.Empty, False)

        If Rows > 0 Then
            DescriptionBox.Text = CStr(rs.Value("Nome"))
            NotesBox.Text = CStr(rs.Value("Obs"))
            Dim Tipo As Integer = CInt(Val(rs.Value("Tipo")))
            ' A stored type outside the list, such as 7 against four items, leaves nothing
            ' selected (-1).
            TypeCombo.SelectedIndex = If(Tipo >= 0 AndAlso Tipo < TypeCombo.Items.Count, Tipo, -1)
            StatusFlag.Signal(InfoFlag.Flags.FlagOk)
        Else
            DescriptionBox.Text = String.Empty
            NotesBox.Text = String.Empty
            ' A missing row clears the fields and returns the type to the placeholder.
            TypeCombo.SelectedIndex = 0
            StatusFlag.Signal(InfoFlag.Flags.FlagRed)
        End If

        rs = Nothing
        StatusFlag.Disabled = False
    End Sub

End Class
