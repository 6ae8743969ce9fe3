''' <summary>
''' Edita a chave de acesso ao armazenamento na nuvem (BackupSettings.LoadRecord/SaveRecord).
''' </summary>
Partial Friend NotInheritable Class ToolsForm

    Public Sub PrepareForm()
        Me.AtivoCheck.Checked = False
        Me.ChaveTextBox.Text = String.Empty
    End Sub

    Public Sub LoadValues()
        Dim registro As BackupSettings.BackupRecord = BackupSettings.LoadRecord()
        Me.AtivoCheck.Checked = registro.IsValid
        Me.ChaveTextBox.Text = If(registro.Data, String.Empty)
    End Sub

    ''' <summary>
    ''' Grava a chave; com o envio ligado, a chave não pode ficar em branco.
    ''' </summary>
    Public Function SaveValues(ByRef erro As String) As Boolean
        If Me.AtivoCheck.Checked AndAlso Trim(Me.ChaveTextBox.Text).Length = 0 Then
            erro = "Informe a chave de acesso."
            Return False
        End If
        Dim registro As New BackupSettings.BackupRecord With {.IsValid = Me.AtivoCheck.Checked, .Data = Trim(Me.ChaveTextBox.Text)}
        Return BackupSettings.SaveRecord(registro, erro)
    End Function

    Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        Dim erro As String = String.Empty
        If SaveValues(erro) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            NORRARA.Geral.ExibeErros(erro)
        End If
    End Sub

End Class
