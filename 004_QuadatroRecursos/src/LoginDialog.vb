''' <summary>
''' Licence dialog of the start (AppSession.RunLoginLoop shows it while no licence can be restored):
''' asks for the licence data, has the licence manager restore it (activating it online when the
''' database holds no activation yet) and, when that succeeds, keeps the data in section GPrinc,
''' from which RunLoginLoop restores the licence on every start.
''' </summary>
Public NotInheritable Class LoginDialog

    Private _authenticated As Boolean

    ''' <summary>True once the licence given in the dialog was restored.</summary>
    Public ReadOnly Property Authenticated As Boolean
        Get
            Return _authenticated
        End Get
    End Property

    Private Sub LoginDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        _authenticated = False
        MachineTextBox.Text = NORRARA.Geral.NomeMaquina()
        ActivationDatePicker.Value = Today
    End Sub

    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click
        Dim document As String = Trim(DocumentTextBox.Text)
        Dim token As String = Trim(TokenTextBox.Text)
        Dim serial As String = Trim(SerialTextBox.Text)
        Dim machine As String = Trim(MachineTextBox.Text)
        Dim activationDate As Date = ActivationDatePicker.Value.Date

        If document = String.Empty OrElse token = String.Empty OrElse serial = String.Empty Then
            NORRARA.Geral.MsgBox("Informe o CNPJ/CPF, o token de segurança e o serial da licença", MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Me.Enabled = False
        Try
            If AppSession.CurrentState.Issuer IsNot Nothing AndAlso
               AppSession.CurrentState.Issuer.RestoreLicence(document, token, machine, activationDate, serial, True) Then
                With AppSession.CurrentState.Status
                    .WriteValue("GPrinc", "DB", document, True)
                    .WriteValue("GPrinc", "Srv", token, True)
                    .WriteValue("GPrinc", "Us", machine, True)
                    .WriteValue("GPrinc", "Dat", activationDate.ToShortDateString, True)
                    .WriteValue("GPrinc", "Pas", serial, True)
                End With
                _authenticated = True
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Finally
            Me.Enabled = True
        End Try
    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelDialogButton.Click
        _authenticated = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
