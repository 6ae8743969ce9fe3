''' <summary>
''' Connections dialog of the login (DatabaseLoginForm's settings button): edits the sections
''' "Banco de Dados - 1" to "- 100" of the connections INI (AppSession.CurrentState.AccessKey) with
''' the keys the login reads (Descrição, Base, Usuário, Protegido, Senha, Tipo, Driver, Servidor).
''' Closes with OK when something was saved, so the login reads the list again.
''' </summary>
Public NotInheritable Class IFormHandle

    Private Const SectionPrefix As String = "Banco de Dados - "
    ''' <summary>Database kinds offered (NORRARA.Dados.TiposDB), in the order of the type list.</summary>
    Private ReadOnly _kinds As NORRARA.Dados.TiposDB() = {NORRARA.Dados.TiposDB.Access, NORRARA.Dados.TiposDB.SqlServer, NORRARA.Dados.TiposDB.SqLite}
    Private _saved As Boolean

    Private Function IniFile() As String
        Return AppSession.CurrentState.AccessKey
    End Function

    Private Sub IFormHandle_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        _saved = False
        TypeComboBox.Items.Clear()
        For Each kind As NORRARA.Dados.TiposDB In _kinds
            TypeComboBox.Items.Add(CInt(kind) & " - " & kind.ToString)
        Next
        LoadSlots()
    End Sub

    Private Sub LoadSlots()
        SlotComboBox.Items.Clear()
        For slot As Integer = 1 To 100
            Dim description As String = NORRARA.ArquivosIni.LeINI(SectionPrefix & slot, "Descrição", IniFile(), False, String.Empty)
            SlotComboBox.Items.Add(slot & " - " & description)
        Next
        SlotComboBox.SelectedIndex = 0
    End Sub

    Private Function SelectedSection() As String
        Return SectionPrefix & (SlotComboBox.SelectedIndex + 1)
    End Function

    Private Sub SlotComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SlotComboBox.SelectedIndexChanged
        If SlotComboBox.SelectedIndex < 0 Then Exit Sub
        Dim section As String = SelectedSection()
        DescriptionTextBox.Text = NORRARA.ArquivosIni.LeINI(section, "Descrição", IniFile(), False, String.Empty)
        DatabaseTextBox.Text = NORRARA.ArquivosIni.LeINI(section, "Base", IniFile(), False, String.Empty)
        UserTextBox.Text = NORRARA.ArquivosIni.LeINI(section, "Usuário", IniFile(), False, String.Empty)
        Dim protectedMode As Integer = CInt(Val(NORRARA.ArquivosIni.LeINI(section, "Protegido", IniFile(), False, String.Empty)))
        Dim password As String = NORRARA.ArquivosIni.LeINI(section, "Senha", IniFile(), False, String.Empty)
        If protectedMode = 2 Then
            password = NORRARA.Seguranca.Cripto.DesCriptoPadrao(password, SectionPrefix, False, True)
        ElseIf protectedMode = 1 Then
            password = NORRARA.Seguranca.Cripto.DesCriptoPadrao(password, SectionPrefix, False, False)
        Else
            password = String.Empty
        End If
        PasswordTextBox.Text = password
        Dim kind As Integer = CInt(Val(NORRARA.ArquivosIni.LeINI(section, "Tipo", IniFile(), False, String.Empty)))
        TypeComboBox.SelectedIndex = Math.Max(Array.IndexOf(_kinds, CType(kind, NORRARA.Dados.TiposDB)), 0)
        DriverTextBox.Text = NORRARA.ArquivosIni.LeINI(section, "Driver", IniFile(), False, String.Empty)
        ServerTextBox.Text = NORRARA.ArquivosIni.LeINI(section, "Servidor", IniFile(), False, String.Empty)
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        If SlotComboBox.SelectedIndex < 0 Then Exit Sub
        Dim section As String = SelectedSection()
        NORRARA.ArquivosIni.GravaINI(section, "Descrição", Trim(DescriptionTextBox.Text), IniFile(), True, String.Empty)
        NORRARA.ArquivosIni.GravaINI(section, "Base", Trim(DatabaseTextBox.Text), IniFile(), True, String.Empty)
        NORRARA.ArquivosIni.GravaINI(section, "Usuário", Trim(UserTextBox.Text), IniFile(), True, String.Empty)
        If PasswordTextBox.Text = String.Empty Then
            NORRARA.ArquivosIni.GravaINI(section, "Protegido", "0", IniFile(), True, String.Empty)
            NORRARA.ArquivosIni.GravaINI(section, "Senha", String.Empty, IniFile(), True, String.Empty)
        Else
            NORRARA.ArquivosIni.GravaINI(section, "Protegido", "2", IniFile(), True, String.Empty)
            NORRARA.ArquivosIni.GravaINI(section, "Senha", NORRARA.Seguranca.Cripto.CriptoPadrao(PasswordTextBox.Text, SectionPrefix, False, True), IniFile(), True, String.Empty)
        End If
        NORRARA.ArquivosIni.GravaINI(section, "Tipo", CStr(CInt(_kinds(Math.Max(TypeComboBox.SelectedIndex, 0)))), IniFile(), True, String.Empty)
        NORRARA.ArquivosIni.GravaINI(section, "Driver", Trim(DriverTextBox.Text), IniFile(), True, String.Empty)
        NORRARA.ArquivosIni.GravaINI(section, "Servidor", Trim(ServerTextBox.Text), IniFile(), True, String.Empty)
        _saved = True
        Dim index As Integer = SlotComboBox.SelectedIndex
        SlotComboBox.Items(index) = (index + 1) & " - " & Trim(DescriptionTextBox.Text)
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseDialogButton.Click
        Me.DialogResult = If(_saved, System.Windows.Forms.DialogResult.OK, System.Windows.Forms.DialogResult.Cancel)
        Me.Close()
    End Sub

End Class
