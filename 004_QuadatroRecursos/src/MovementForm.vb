' Keeps one record for each day and month pair, chosen through two combo boxes, with description
' and notes text attached to each record. Picking a month rebuilds the day list for that month.
' Picking a day reads the matching record into the text boxes unless LockButton is checked. Save,
' delete and the four navigation buttons build their condition from the numeric values of the
' current day and month. Navigation writes its result back into the combos, and their change
' handlers then reload the record. Initialize fills the months once, guarded by Initialized, then
' runs the same reset as the New button, and StatusFlag is signalled after most actions.
Option Explicit On

Imports NORRARA.Visual
Imports NORRARA.Dados

Public NotInheritable Class MovementForm

#Region "Variáveis privadas"

    ''' <summary>
    ''' Set at the end of Initialize so that later calls do nothing unless Force is passed.
    ''' </summary>
    Private Initialized As Boolean

#End Region

#Region "Métodos privados"
    ''' <summary>
    ''' Opens the shared lookup dialog for the table, passing the month and day combos, in that
    ''' order, as its targets; F2 in DescriptionBox also arrives here.
    ''' </summary>
    Private Sub QuickSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles QuickSearchButton.Click

        Dim Tabela As String = StringResources.GetCachedString(1276644162)
        Dim Objetos As Object = New ComboBox() {MonthCombo, DayCombo}

        FormStateHelpers.ShowLookupDialog( _
            Tabela, Objetos, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' Loads the description and notes for the selected day and month; while LockButton is checked
    ''' the handler does nothing, so the text boxes keep whatever the user typed.
    ''' </summary>
    Private Sub DayCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles DayCombo.SelectedIndexChanged

        Dim Query As Recordset = Nothing

        If Not (LockButton.Checked) Then

            Dim BaseX As BaseDadosX = AppSession.GetDatabase()

            ' Val reads only the leading number of each combo's text, so a month item made of the
            ' number, a separator and the month name contributes just its number to the query.
            Dim SqlSelect As String = StringResources.GetCachedString(1276944068) & _
                                  Val(DayCombo.Text) & _
                                  StringResources.GetCachedString(1276943916) & _
                                  Val(MonthCombo.Text) & _
                                  StringResources.GetCachedString(1276943932)

            Dim Msg As String = String.Empty

            'Recebe valor de histórico
            If BaseX.TBExecutaSql(SqlSelect, Query, Msg, True, String.Empty, False) > 0 Then

                ' A positive return from TBExecutaSql is taken as a found row; the two field
                ' values fill the boxes and the flag is set to None.
                DescriptionBox.Text = Query.Value(StringResources.GetCachedString(1276650351))
                NotesBox.Text = Query.Value(StringResources.GetCachedString(1276644303))
                StatusFlag.Signal(InfoFlag.Flags.None)

            Else
                ' On a zero or negative result both boxes are emptied and the flag is set to
                ' Invalido, so text from the previously selected day never stays on screen.
                DescriptionBox.Text = String.Empty
                NotesBox.Text = String.Empty
                StatusFlag.Signal(InfoFlag.Flags.Invalido)

            End If

            Query = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds DayCombo with the days of the selected month and tries to keep the previously
    ''' chosen day number. It returns at once while MonthCombo is disabled, which Initialize relies
    ''' on while it fills the month list.
    ''' </summary>
    Private Sub MonthCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MonthCombo.SelectedIndexChanged
        Dim MesSys As Integer
        Dim Mes As Integer
        Dim DtBase As Date
        Dim I As Integer

        'SE MES ESTA DESABILITADO, SAI
        If Not (MonthCombo.Enabled) Then
            Exit Sub
        End If

        'SE A QUANTIDADE DE DIAS > 0 ENTAO MEMORIZA DIA EM MesSys
        If DayCombo.Items.Count > 0 Then
            ' Remembers the day selected before the list is rebuilt; with an empty list it starts
            ' at 1.
            MesSys = Val(DayCombo.Text)
        Else
            MesSys = 1   'SENTIDO QUE É PRIMEIRO ACESSO
        End If

        'PEGA MES REFERENTE
        Mes = Val(MonthCombo.Text)

        'INICIALIZA A DATA BASE
        DtBase = StringResources.GetCachedString(1276828391) & Mes & StringResources.GetCachedString(1276943885)

        ' Because the items are cleared and refilled, setting SelectedIndex below raises
        ' DayCombo's change handler, which reloads the record.
        DayCombo.Items.Clear()

        ' Adds item I+1 for each offset whose date is still in month Mes and stops at the first
        ' one that is not. For example, if the base date is day 1 of a 30-day month, offsets 0 to
        ' 29 add items 1 to 30 and offset 30 exits.
        For I = 0 To 35

            'SOMA UM DIA ATE DIA 31 E MUDANCA DE MES
            If (Month(DateAdd(DateInterval.Day, I, DtBase)) <> Mes) Then
                Exit For
            Else
                'SENAO ADICIONA O DIA
                DayCombo.Items.Add(CStr(I + 1))
            End If

        Next

        'POSICIONA DIA ANTERIOR, MESMO COM MESES DIFERENTES.
        If DayCombo.Items.Count > 0 Then
            ' Keeps the old day when it exists in the new month; otherwise it selects the last
            ' day, so day 31 moved to a 30-day month becomes 30. Math.Max turns a MesSys of 0,
            ' which Val gives for empty text, into index 0.
            If DayCombo.Items.Count >= MesSys Then
                DayCombo.SelectedIndex = Math.Max(MesSys - 1, 0)
            Else
                DayCombo.SelectedIndex = DayCombo.Items.Count - 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes the record for the current day and month only after AccessControl approves the
    ''' delete mode; the form is disabled during the database call so no other button can act
    ''' meanwhile.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles DeleteButton.Click

        If AccessControl.CheckAccess( _
         StringResources.GetCachedString(1276644162), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then

            Dim Sucesso As Boolean

            'DESABILITA JANELA
            Me.Enabled = False

            'APAGA REGISTRO
            Dim BaseX As BaseDadosX = AppSession.GetDatabase()

            Dim Tabela As String = StringResources.GetCachedString(1276652126)

            ' Uses the same pattern as the read query, built from the numeric values of both
            ' combos.
            Dim Condicao As String = StringResources.GetCachedString(1276943899) & _
                                    Val(DayCombo.Text) & _
                                    StringResources.GetCachedString(1276943916) & _
                                    Val(MonthCombo.Text) & _
                                    StringResources.GetCachedString(1276943932)

            Dim MostraErro As Boolean = True
            Dim MostraMsg As Boolean = True
            Dim EnviaEmail As Boolean = False
            Dim Assunto As String = StringResources.GetCachedString(1276647978)
            Dim TextoEmail As String = String.Empty
            Dim Msg As String = String.Empty

            Sucesso = BaseX.TBApagaRegistro( _
            Tabela, _
            Condicao, _
            MostraErro, _
            MostraMsg, _
            EnviaEmail, _
            Assunto, _
            TextoEmail, _
            Msg)

            'HABILITA JANELA
            Me.Enabled = True

            ' Success sets the flag to Invalido; on failure the flag goes back to Gray if it was
            ' Gray, otherwise to None.
            StatusFlag.Signal( _
            If(Sucesso, InfoFlag.Flags.Invalido, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.None)))

        End If

    End Sub

    ''' <summary>
    ''' Saves the day, month, description and notes only when access is granted and DescriptionBox
    ''' passes the required-field check; if either check fails, nothing is written.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles SaveButton.Click

        'CONFIRMAÇÂO ANTES DE GRAVAR
        If AccessControl.CheckAccess( _
         StringResources.GetCachedString(1276644162), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then

            'VALIDANDO CONSISTENCIA
            Dim Campos() As String = { _
               StringResources.GetCachedString(1276819918)}

            Dim Objetos As Object = New TextBox() { _
               DescriptionBox}
            If FormStateHelpers.ValidateRequiredFields(Campos, Objetos, True) Then

                'BLOQUEIA JANELA
                Me.Enabled = False

                Dim BaseX As BaseDadosX = AppSession.GetDatabase()

                ' Campo and Valor are parallel arrays, so their order must stay matched: day
                ' number, month number, then the two texts.
                Dim Campo() As String = {StringResources.GetCachedString(1276944011), _
                                         StringResources.GetCachedString(1276943974), _
                                         StringResources.GetCachedString(1276650351), _
                                         StringResources.GetCachedString(1276644303)}
                Dim Valor() As Object = {Val(DayCombo.Text), _
                                         Val(MonthCombo.Text), _
                                         DescriptionBox.Text, _
                                         NotesBox.Text}

                Dim Tabela As String = StringResources.GetCachedString(1276652126)

                Dim Condicao As String = StringResources.GetCachedString(1276943899) & _
                Val(DayCombo.Text) & StringResources.GetCachedString(1276943980) & _
                Val(MonthCombo.Text)

                Dim Inc As Boolean = True
                Dim Sens As Boolean = True
                Dim Msg2 As String = StringResources.GetCachedString(1276648086)
                Dim Msg3 As String = StringResources.GetCachedString(1276648177)

                Dim MostraAviso1 As Boolean = True
                Dim MostraAviso2 As Boolean = False
                Dim LimpaExpressao As Boolean = False
                Dim IgnoraMsg As String = String.Empty
                Dim Msg As String = String.Empty
                ' After the window is enabled again, the returned Boolean drives the flag: success
                ' sets None, and a failure keeps Gray if the flag was Gray, otherwise sets
                ' Invalido.
                Dim Sucesso As Boolean = BaseX.TBGravaRegistro( _
                Tabela, _
                Campo, _
                Valor, _
                Condicao, _
                Inc, _
                Sens, _
                Msg2, _
                Msg3, _
                MostraAviso1, _
                MostraAviso2, _
                LimpaExpressao, _
                IgnoraMsg, Msg)

                'DESBLOQUEIA JANELA
                Me.Enabled = True

                'RECEBE SUCESSO OU INSUCESSO(CASO NECESSARIO)
                StatusFlag.Signal( _
                If(Sucesso, InfoFlag.Flags.None, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Invalido)))

            End If

        End If

    End Sub

    ''' <summary>
    ''' The four navigation buttons differ only in the TiposMov value they pass to Navigate.
    ''' </summary>
    Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles FirstButton.Click

        Navigate(TiposMov.Primeiro)

    End Sub

    Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles PreviousButton.Click

        Navigate(TiposMov.Anterior)

    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles NextButton.Click

        Navigate(TiposMov.Proximo)

    End Sub

    Private Sub LastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles LastButton.Click

        Navigate(TiposMov.Ultimo)

    End Sub

    ''' <summary>
    ''' Asks TBMovimenta to move from the current day and month in the given direction, with the two
    ''' ItemText objects receiving the field values in the order of Campo. MonthCombo is set first
    ''' so its handler rebuilds the day list before the day is looked up in it.
    ''' </summary>
    Private Sub Navigate(ByVal Movimento As TiposMov)

        Dim Mes As ItemText = New ItemText(String.Empty, String.Empty, String.Empty)
        Dim Ano As ItemText = New ItemText(String.Empty, String.Empty, String.Empty)

        Dim BaseX As BaseDadosX = AppSession.GetDatabase()

        Dim Tabela As String = StringResources.GetCachedString(1276652126)

        Dim Condicao As String = StringResources.GetCachedString(1276943899) & _
        Val(DayCombo.Text) & StringResources.GetCachedString(1276943916) & _
        Val(MonthCombo.Text)

        Dim Campo() As String = _
        {StringResources.GetCachedString(1276943974), StringResources.GetCachedString(1276944011)}

        Dim Valor As Object = New ItemText() {Mes, Ano}
        BaseX.TBMovimenta( _
        Tabela, _
        Condicao, _
        Campo, _
        Valor, _
        Movimento, _
        String.Empty, _
        False, _
        StringResources.GetCachedString(1276943946))

        ' Passing the values through Val before CStr normalises them, so a stored "03" is searched
        ' as "3", matching the combo text.
        MonthCombo.SelectedIndex = _
        NORRARA.Visual.Forms.LocalizaItemCombo(MonthCombo, CStr(Val(Mes.Text)), True, True, -1)
        DayCombo.SelectedIndex = _
        NORRARA.Visual.Forms.LocalizaItemCombo(DayCombo, CStr(Val(Ano.Text)), True, True, -1)

    End Sub

    ''' <summary>
    ''' Resets the form to today's month. The month handler is called directly because setting
    ''' SelectedIndex to the index already selected does not raise the change event, and the days
    ''' still need rebuilding. Focus then moves to the month combo and the flag is set to Gray.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles NewButton.Click

        MonthCombo.SelectedIndex = Month(Today) - 1

        MonthCombo_SelectedIndexChanged(MonthCombo, New EventArgs)

        'FOCO
        Dim Temp As Control = MonthCombo
        NORRARA.Visual.Forms.Foco(Temp, True, True)
        MonthCombo = Temp
        StatusFlag.Signal(InfoFlag.Flags.Gray)

    End Sub

    ''' <summary>
    ''' On load, sets the icon, refreshes the main window's menu entry for this form and runs
    ''' Initialize without forcing it.
    ''' </summary>
    Private Sub MovementForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load

        'INICIALIZA FORM
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow().RefreshWindowMenu(Me.Text, Me.Name, False)
        Me.Initialize(False)

    End Sub

    ''' <summary>
    ''' Refreshes the main window's menu entry once the form is closed, then disposes the form.
    ''' </summary>
    Private Sub MovementForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        AppHost.AppSession.MainWindow().RefreshWindowMenu(Me.Text, Me.Name, False)
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' F2 in the description box behaves like a click on the quick search button.
    ''' </summary>
    Private Sub DescriptionBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles DescriptionBox.KeyDown

        If e.KeyCode = Keys.F2 Then
            QuickSearchButton_Click(QuickSearchButton, New EventArgs)
        End If

    End Sub

#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' Fills MonthCombo with twelve entries, each made of the month number, a separator string and
    ''' the month name, so Val on the text yields 1 to 12. The combo is disabled while it fills so
    ''' its handler returns early, then enabled before NewButton_Click so the direct handler call
    ''' builds the days. Force repeats the whole setup.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Force As Boolean = False)

        If (Force) OrElse (Not Initialized) Then

            ' StatusFlag is started with the day and month combos before any of the signals below
            ' are sent.
            StatusFlag.Start(New Control() {Me.DayCombo, Me.MonthCombo})

            MonthCombo.Enabled = False
            MonthCombo.Items.Clear()

            For I As Integer = 1 To 12
                MonthCombo.Items.Add(CStr(I) & StringResources.GetCachedString(1276641789) & MonthName(I, False))
            Next

            MonthCombo.SelectedIndex = 0
            MonthCombo.Enabled = True
            NewButton_Click(Nothing, Nothing)
            Initialized = True

        End If

    End Sub

#End Region

End Class
