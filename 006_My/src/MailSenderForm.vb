' Builds a recipient list for sending documents by e-mail and hands it to one of two senders.
' Checked entries in DestinationList pull addresses from three database tables whose names end
' with the search key, and five entry boxes add typed or picked addresses. SendEmail merges both
' sources into one vbCrLf-separated list of "<"-prefixed entries. The To, Cc and attachment values
' survive only if they are set after the form's first Load, because Initialize clears them then.
' With the authenticated flag set, the message goes straight to ReportFormatting.SendEmailMessage;
' otherwise SendMail opens its documents dialog.
Imports NORRARA
Imports NORRARA.Visual
Imports NORRARA.Visual.WinForms
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Rede.Mail
Imports QUAVOTRA.ResLib
Imports System.Text

Public NotInheritable Class MailSenderForm

    ''' <summary>
    ''' Passed on to both senders; if it is still empty when SendEmail runs, it is replaced with a
    ''' placeholder text.
    ''' </summary>
    Private _ToAddress As String
    Private _CcAddress As String
    ''' <summary>
    ''' A comma- or line-separated list; the authenticated path uses at most its first five items.
    ''' </summary>
    Private _AttachmentPaths As String
    ''' <summary>
    ''' Appended to each RepVendas_Base table name in the Produto query, so it decides which tables
    ''' supply addresses.
    ''' </summary>
    Private _SearchKey As String
    ''' <summary>
    ''' Chooses direct sending over the dialog, and also makes SendEmail dispose the form even when
    ''' sending returns False.
    ''' </summary>
    Private _Authenticated As Boolean

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()

        ' The fields are filled before InitializeComponent so the getters never return Nothing;
        ' Initialize clears To, Cc and attachments again later but leaves the search key and flag.
        SetToAddress(String.Empty)
        SetCcAddress(String.Empty)
        SetAttachmentPaths(String.Empty)
        SetSearchKey(String.Empty)
        SetAuthenticated(False)
        InitializeComponent()

    End Sub

    Public Function GetToAddress() As String

        Return _ToAddress

    End Function

    Public Sub SetToAddress(ByVal ToAddress As String)

        _ToAddress = ToAddress

    End Sub

    Public Function GetCcAddress() As String

        Return _CcAddress

    End Function

    Public Sub SetCcAddress(ByVal CcAddress As String)

        _CcAddress = CcAddress

    End Sub

    Public Function GetAttachmentPaths() As String

        Return _AttachmentPaths

    End Function

    Public Sub SetAttachmentPaths(ByVal AttachmentPaths As String)

        _AttachmentPaths = AttachmentPaths

    End Sub

    Public Function GetSearchKey() As String

        Return _SearchKey

    End Function

    Public Sub SetSearchKey(ByVal SearchKey As String)

        _SearchKey = SearchKey

    End Sub

    Public Function IsAuthenticated() As Boolean

        Return _Authenticated

    End Function

    Public Sub SetAuthenticated(ByVal Authenticated As Boolean)

        _Authenticated = Authenticated

    End Sub

    ''' <summary>
    ''' Points the Produto query at the tables for EMailDestClientes, shows NomeCliente as the group
    ''' caption after five spaces, and resets the list to its single default entry.
    ''' </summary>
    Public Sub SetSearchKeyAndLabel(ByVal EMailDestClientes As String, ByVal NomeCliente As String)

        SetSearchKey(EMailDestClientes)

        DestinationsGroup.Text = "     " & NomeCliente

        ClearCriterios()

    End Sub

#Region "Boolean"

    ''' <summary>
    ''' Lets the Load handler initialize only once, so values set between the first load and a later
    ''' Load are kept unless Initialize is forced.
    ''' </summary>
    Private _JaInicializado As Boolean

#End Region

#Region "Enviar"

    ''' <summary>
    ''' The Send button delegates to SendEmail, which callers can also run without the button.
    ''' </summary>
    Private Sub EnviarEMail(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendButton.Click

        SendEmail()

    End Sub

    ''' <summary>
    ''' Collects database and typed addresses, picks the main recipient, sends, and then disposes
    ''' the form or shows it again for a retry.
    ''' </summary>
    Public Sub SendEmail()

        ' Input stays blocked during the queries and sending; only the retry branch at the end
        ' enables the form again.
        Me.Enabled = False
        Base.AtualizaCursor(Cursors.WaitCursor)

        Dim tabela As String = "RepVendas_Base"
        Dim EMailsPreenchidos As Integer = 0
        Dim n As Integer
        Dim EnviarPara As String = String.Empty
        Dim Listar As String = String.Empty
        Dim sbEmailsDestino As New StringBuilder

        ' Items are matched by their text, so an item counts only when its caption equals
        ' "Produto" in any letter case.
        For n = 0 To DestinationList.Items.Count - 1

            If DestinationList.GetItemChecked(n) = True Then

                Dim Produto As Boolean = DestinationList.Items(n).ToString.Equals("Produto", StringComparison.InvariantCultureIgnoreCase)
                Dim Operadora As Boolean = DestinationList.Items(n).ToString.Equals("Operadora", StringComparison.InvariantCultureIgnoreCase)
                Dim Plano As Boolean = DestinationList.Items(n).ToString.Equals("Plano", StringComparison.InvariantCultureIgnoreCase)

                Dim sSqlMail As String = String.Empty
                If Produto = True Then
                    ' The SQL Replace turns ';' separators into commas, so the single split below
                    ' handles both separators.
                    sSqlMail = "select  Replace(Red_Emails,';',',')  as  Red_Emails   FROM ( " &
                          AppRuntime.GetDatabase().MontaCriteriosSql(tabela & "_Anatel" & GetSearchKey(), True) & " union all " &
                          AppRuntime.GetDatabase().MontaCriteriosSql(tabela & "_Camara" & GetSearchKey(), True) & " union all " &
                          AppRuntime.GetDatabase().MontaCriteriosSql(tabela & "_TKKit" & GetSearchKey(), True) & ")"
                End If

                Dim rs As Recordset = Nothing
                Dim sErro As String = String.Empty
                If AppRuntime.GetDatabase().TBExecutaSql(sSqlMail, rs, sErro, True, String.Empty, False) > 0 Then

                    Do While Not rs.EOF
                        Dim EMail() As String = Split(Replace(CStr(rs.Value("Red_Emails")), vbCrLf, ","), ",")
                        If EMail IsNot Nothing AndAlso EMail.Count > 0 Then
                            For i As Integer = 0 To EMail.Count - 1
                                If Trim(EMail(i)) <> String.Empty AndAlso (sbEmailsDestino.ToString.ToLower & vbCrLf).Contains("<" & LCase(Trim(EMail(i))) & vbCrLf) = False Then
                                    ' Each entry starts with "<", and every entry after the first
                                    ' is preceded by vbCrLf; EMailsPreenchidos counts them.
                                    sbEmailsDestino.Append(If(EMailsPreenchidos > 0, vbCrLf, String.Empty) & "<" & Trim(EMail(i)))
                                    EMailsPreenchidos += 1
                                End If
                            Next
                        End If
                        rs.MoveNext()
                    Loop
                End If
                rs = Nothing

            End If

        Next

        ' Typed addresses come after the database ones and are appended as typed, with no trimming
        ' and no duplicate check.
        If Trim(TopEntryBox.Text) <> String.Empty Then
            sbEmailsDestino.Append(If(EMailsPreenchidos > 0, vbCrLf, String.Empty) & "<" & TopEntryBox.Text)
            EMailsPreenchidos += 1
        End If
        If Trim(SecondEntryBox.Text) <> String.Empty Then
            sbEmailsDestino.Append(If(EMailsPreenchidos > 0, vbCrLf, String.Empty) & "<" & SecondEntryBox.Text)
            EMailsPreenchidos += 1
        End If
        If Trim(ThirdEntryBox.Text) <> String.Empty Then
            sbEmailsDestino.Append(If(EMailsPreenchidos > 0, vbCrLf, String.Empty) & "<" & ThirdEntryBox.Text)
            EMailsPreenchidos += 1
        End If
        If Trim(FourthEntryBox.Text) <> String.Empty Then
            sbEmailsDestino.Append(If(EMailsPreenchidos > 0, vbCrLf, String.Empty) & "<" & FourthEntryBox.Text)
            EMailsPreenchidos += 1
        End If
        If Trim(FifthEntryBox.Text) <> String.Empty Then
            sbEmailsDestino.Append(If(EMailsPreenchidos > 0, vbCrLf, String.Empty) & "<" & FifthEntryBox.Text)
            EMailsPreenchidos += 1
        End If

        ' With zero or one address, that text becomes the main recipient (empty or "<addr"). With
        ' two or more, the whole list goes to Listar and the main recipient is read from the Login
        ' table instead.
        If EMailsPreenchidos <= 1 Then
            EnviarPara = sbEmailsDestino.ToString
        Else
            Listar = sbEmailsDestino.ToString
            ' The value read from the Login table is filtered by a criterion built from a resource
            ' string and the ini file's ChaveLogin.
            Dim CampoCriterioChaveMaster As String = Trim(AppRuntime.GetDatabase().TBLerCampoTabela("Login", ResourceStrings.Lookup(735083586), ResourceStrings.Lookup(735075724) & CStr(AppRuntime.Paths.IniFile.ChaveLogin()), False))
            If Trim(CampoCriterioChaveMaster) = String.Empty Then
                ' If the table gives nothing, the ini file's own login value is used.
                CampoCriterioChaveMaster = AppRuntime.Paths.IniFile.ChaveLogin("Login", True)
            End If
            EnviarPara = CampoCriterioChaveMaster
        End If

        sbEmailsDestino = Nothing

        ' The placeholder text depends on whether any attachment paths were given, so the To field
        ' is never passed empty.
        If GetToAddress() = String.Empty Then
            SetToAddress(If(GetAttachmentPaths.Length = 0, "EMailDestClientes não informado", "EMailDestClientes {Em branco}"))
        End If

        Dim sSendMail As New SendMail()
        Dim IsSendMail As Boolean = False

        If IsAuthenticated() = True Then
            ' "a.pdf, b.pdf" splits into "a.pdf" and " b.pdf"; resizing then fills the array to
            ' five slots and trimming turns the missing ones into empty strings, giving "a.pdf",
            ' "b.pdf", "", "", "".
            Dim DestinatariosTo As String() = Split(Replace(GetAttachmentPaths, ",", vbCrLf), vbCrLf)
            ' Upper bound 4 means exactly five elements: shorter lists are padded with Nothing,
            ' and longer ones lose everything past the fifth item.
            ReDim Preserve DestinatariosTo(4)
            DestinatariosTo(0) = Trim(DestinatariosTo(0))
            DestinatariosTo(1) = Trim(DestinatariosTo(1))
            DestinatariosTo(2) = Trim(DestinatariosTo(2))
            DestinatariosTo(3) = Trim(DestinatariosTo(3))
            DestinatariosTo(4) = Trim(DestinatariosTo(4))
            ' The main recipient is trimmed here, but the Listar list is not passed on this path.
            IsSendMail = ReportFormatting.SendEmailMessage(Trim(EnviarPara), GetToAddress, GetCcAddress, DestinatariosTo(0), DestinatariosTo(1), DestinatariosTo(2), DestinatariosTo(3), DestinatariosTo(4), True, True, String.Empty, True)
        Else
            ' Only the dialog path receives the full Listar list alongside the attachments and the
            ' main recipient.
            If sSendMail.SendMailDocumentsDialog(GetAttachmentPaths, String.Empty, EnviarPara, String.Empty, Listar, GetToAddress, GetCcAddress, True, String.Empty) = True Then
                IsSendMail = True
            End If
        End If

        sSendMail = Nothing

        Base.AtualizaCursor(Nothing)

        ' After a send, or whenever the authenticated flag is set, the form is disposed. Otherwise
        ' it is hidden, enabled and shown again so the user can change recipients and retry.
        If IsSendMail = True OrElse IsAuthenticated() = True Then
            Dispose()
        Else
            Me.Visible = False
            Me.Enabled = True
            Show()
        End If

    End Sub

#End Region

#Region "EMails"

    ''' <summary>
    ''' The button opens the "Tabela" picker with the box and an ItemText. On confirmation it
    ''' rebuilds the box text, and then it checks for "@" whether or not anything was picked.
    ''' </summary>
    Private Sub EMail1OnLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopBrowseButton.Click

        Dim Campos As New ItemText(String.Empty, String.Empty, String.Empty)

        If FormHelpers.ShowModalForm("Tabela", New Object() {TopEntryBox, Campos}, String.Empty, String.Empty, CriteriaForm.FieldSlot.None, String.Empty) = True Then

            TopEntryBox.Text = LCase(Trim(TopEntryBox.Text)) & "," & StrConv(Trim(Campos.Text), VbStrConv.ProperCase) & ResourceStrings.Lookup(735081384)

        End If

        Campos = Nothing

        If Trim(TopEntryBox.Text) <> String.Empty Then
            ' The only check is that "@" appears somewhere; text without it is rejected and
            ' cleared.
            If InStr(1, TopEntryBox.Text, "@") = 0 Then
                Geral.MsgBox("E-Mail inválido!", MsgBoxStyle.Exclamation, String.Empty)
                TopEntryBox.Text = String.Empty
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same picker and "@" check as the first browse button, applied to the second box.
    ''' </summary>
    Private Sub EMail2OnLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondBrowseButton.Click

        Dim Campos As New ItemText(String.Empty, String.Empty, String.Empty)

        If FormHelpers.ShowModalForm("Tabela", New Object() {SecondEntryBox, Campos}, String.Empty, String.Empty, CriteriaForm.FieldSlot.None, String.Empty) = True Then

            SecondEntryBox.Text = LCase(Trim(SecondEntryBox.Text)) & "," & StrConv(Trim(Campos.Text), VbStrConv.ProperCase) & ResourceStrings.Lookup(735081384)

        End If

        Campos = Nothing

        If Trim(SecondEntryBox.Text) <> String.Empty Then
            If InStr(1, SecondEntryBox.Text, "@") = 0 Then
                Geral.MsgBox("E-Mail inválido!", MsgBoxStyle.Exclamation, String.Empty)
                SecondEntryBox.Text = String.Empty
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same picker and "@" check, applied to the third box.
    ''' </summary>
    Private Sub EMail3OnLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThirdBrowseButton.Click

        Dim Campos As New ItemText(String.Empty, String.Empty, String.Empty)

        If FormHelpers.ShowModalForm("Tabela", New Object() {ThirdEntryBox, Campos}, String.Empty, String.Empty, CriteriaForm.FieldSlot.None, String.Empty) = True Then

            ThirdEntryBox.Text = LCase(Trim(ThirdEntryBox.Text)) & "," & StrConv(Trim(Campos.Text), VbStrConv.ProperCase) & ResourceStrings.Lookup(735081384)

        End If

        Campos = Nothing

        If Trim(ThirdEntryBox.Text) <> String.Empty Then
            If InStr(1, ThirdEntryBox.Text, "@") = 0 Then
                Geral.MsgBox("E-Mail inválido!", MsgBoxStyle.Exclamation, String.Empty)
                ThirdEntryBox.Text = String.Empty
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same picker and "@" check, applied to the fourth box.
    ''' </summary>
    Private Sub EMail4OnLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FourthBrowseButton.Click

        Dim Campos As New ItemText(String.Empty, String.Empty, String.Empty)

        If FormHelpers.ShowModalForm("Tabela", New Object() {FourthEntryBox, Campos}, String.Empty, String.Empty, CriteriaForm.FieldSlot.None, String.Empty) = True Then

            FourthEntryBox.Text = LCase(Trim(FourthEntryBox.Text)) & "," & StrConv(Trim(Campos.Text), VbStrConv.ProperCase) & ResourceStrings.Lookup(735081384)

        End If

        Campos = Nothing

        If Trim(FourthEntryBox.Text) <> String.Empty Then
            If InStr(1, FourthEntryBox.Text, "@") = 0 Then
                Geral.MsgBox("E-Mail inválido!", MsgBoxStyle.Exclamation, String.Empty)
                FourthEntryBox.Text = String.Empty
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same picker and "@" check, applied to the fifth box.
    ''' </summary>
    Private Sub EMail5OnLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FifthBrowseButton.Click

        Dim Campos As New ItemText(String.Empty, String.Empty, String.Empty)

        If FormHelpers.ShowModalForm("Tabela", New Object() {FifthEntryBox, Campos}, String.Empty, String.Empty, CriteriaForm.FieldSlot.None, String.Empty) = True Then

            FifthEntryBox.Text = LCase(Trim(FifthEntryBox.Text)) & "," & StrConv(Trim(Campos.Text), VbStrConv.ProperCase) & ResourceStrings.Lookup(735081384)

        End If

        Campos = Nothing

        If Trim(FifthEntryBox.Text) <> String.Empty Then
            If InStr(1, FifthEntryBox.Text, "@") = 0 Then
                Geral.MsgBox("E-Mail inválido!", MsgBoxStyle.Exclamation, String.Empty)
                FifthEntryBox.Text = String.Empty
            End If
        End If

    End Sub

#End Region

#Region "Form"

    ''' <summary>
    ''' Runs once unless Forcar is True. It clears To, Cc and attachments and rebuilds the list, but
    ''' keeps the search key, the authenticated flag and the entry boxes.
    ''' </summary>
    Public Overloads Sub Initialize(Optional ByVal Forcar As Boolean = False)

        If Forcar = True OrElse _JaInicializado = False Then

            SetToAddress(String.Empty)
            SetCcAddress(String.Empty)
            SetAttachmentPaths(String.Empty)

            ClearCriterios()

            ' Gives DestinationList the focus so its entry can be checked at once.
            DestinationList.Select()

            _JaInicializado = True

        End If

    End Sub

    ''' <summary>
    ''' All five browse buttons get the same image from one resource key; Initialize runs last,
    ''' after the images are set.
    ''' </summary>
    Private Sub InitializeForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Icon = AppResLib.RecIcone("Covision")
        LogoPicture.Image = AppResLib.RecImagem("Covision")
        Me.TopBrowseButton.Image = AppResLib.RecImagem(ResourceStrings.Lookup(735073217))
        Me.SecondBrowseButton.Image = AppResLib.RecImagem(ResourceStrings.Lookup(735073217))
        Me.ThirdBrowseButton.Image = AppResLib.RecImagem(ResourceStrings.Lookup(735073217))
        Me.FourthBrowseButton.Image = AppResLib.RecImagem(ResourceStrings.Lookup(735073217))
        Me.FifthBrowseButton.Image = AppResLib.RecImagem(ResourceStrings.Lookup(735073217))

        Initialize(False)

    End Sub

    ''' <summary>
    ''' The list always ends up with one unchecked "Produto" entry, so SendEmail runs its query only
    ''' after the user checks it.
    ''' </summary>
    Private Sub ClearCriterios()

        DestinationList.Items.Clear()
        DestinationList.Items.Add("Produto")

    End Sub

#End Region

#Region "FillEntryFromCode"

    ''' <summary>
    ''' Reads EMailLivre from the Login table for the given code and puts it, lower-cased, into the
    ''' first empty box. The value is skipped if it is empty or already in any box in any letter
    ''' case; when all five boxes are full it overwrites the top one.
    ''' </summary>
    Public Sub FillEntryFromCode(ByVal iCampo As Integer)

        Dim sLogin As String = LCase(Trim(AppRuntime.GetDatabase().TBLerCampoTabela("Login", "EMailLivre", ResourceStrings.Lookup(735075724) & CStr(iCampo), False)))
        If sLogin <> String.Empty Then

            If LCase(Trim(TopEntryBox.Text)) <> sLogin AndAlso LCase(Trim(SecondEntryBox.Text)) <> sLogin AndAlso LCase(Trim(ThirdEntryBox.Text)) <> sLogin AndAlso LCase(Trim(FourthEntryBox.Text)) <> sLogin AndAlso LCase(Trim(FifthEntryBox.Text)) <> sLogin Then

                If Trim(TopEntryBox.Text) = String.Empty Then
                    TopEntryBox.Text = sLogin
                ElseIf Trim(SecondEntryBox.Text) = String.Empty Then
                    SecondEntryBox.Text = sLogin
                ElseIf Trim(ThirdEntryBox.Text) = String.Empty Then
                    ThirdEntryBox.Text = sLogin
                ElseIf Trim(FourthEntryBox.Text) = String.Empty Then
                    FourthEntryBox.Text = sLogin
                ElseIf Trim(FifthEntryBox.Text) = String.Empty Then
                    FifthEntryBox.Text = sLogin
                Else
                    TopEntryBox.Text = sLogin
                End If

            End If

        End If

    End Sub

#End Region

#Region "AddEntryValue"

    ''' <summary>
    ''' Puts sLogin into the first empty box and overwrites the top box when all five are full.
    ''' Unlike FillEntryFromCode, the text is not lower-cased and no duplicate check is made.
    ''' </summary>
    Public Sub AddEntryValue(ByVal sLogin As String)

        If sLogin <> String.Empty Then

            If Trim(TopEntryBox.Text) = String.Empty Then
                TopEntryBox.Text = sLogin

            ElseIf Trim(SecondEntryBox.Text) = String.Empty Then
                SecondEntryBox.Text = sLogin

            ElseIf Trim(ThirdEntryBox.Text) = String.Empty Then
                ThirdEntryBox.Text = sLogin

            ElseIf Trim(FourthEntryBox.Text) = String.Empty Then
                FourthEntryBox.Text = sLogin

            ElseIf Trim(FifthEntryBox.Text) = String.Empty Then
                FifthEntryBox.Text = sLogin

            Else

                TopEntryBox.Text = sLogin

            End If

        End If

    End Sub

#End Region

#Region "KeyDown"

    ''' <summary>
    ''' F2 in a box clicks its browse button, which opens the same picker and runs the same "@"
    ''' check as a mouse click.
    ''' </summary>
    Private Sub EMailLivre1KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TopEntryBox.KeyDown
        If e.KeyCode = Keys.F2 Then
            TopBrowseButton.PerformClick()
        End If
    End Sub

    Private Sub EMailLivre2KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SecondEntryBox.KeyDown
        If e.KeyCode = Keys.F2 Then
            SecondBrowseButton.PerformClick()
        End If
    End Sub

    Private Sub EMailLivre3KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ThirdEntryBox.KeyDown
        If e.KeyCode = Keys.F2 Then
            ThirdBrowseButton.PerformClick()
        End If
    End Sub

    Private Sub EMailLivre4KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FourthEntryBox.KeyDown
        If e.KeyCode = Keys.F2 Then
            FourthBrowseButton.PerformClick()
        End If
    End Sub

    Private Sub EMailLivre5KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FifthEntryBox.KeyDown
        If e.KeyCode = Keys.F2 Then
            FifthBrowseButton.PerformClick()
        End If
    End Sub

#End Region

End Class
