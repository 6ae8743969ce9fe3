' Collects a text code and a numeric count from the user. Field values are restored on load and
' saved on closing through FormStateHelpers. The label text is rebuilt whenever either input
' changes, and turns red when code length plus count exceeds 13. OK applies the same limit before
' closing, and callers then read the entries with GetCode and SelectedLength.
Imports NORRARA

''' <summary>
''' Formulário de uso genérico para edição de objetos unicode no Quadatro.
''' </summary>
Partial Public NotInheritable Class CodeEntryDialog
   Inherits Form

   Public Sub New()
      Me.InitializeComponent()
   End Sub

   Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      FormStateHelpers.LoadFormFields(Me, String.Empty)
   End Sub

   ''' <summary>
   ''' Handles text and count events so the label tracks every edit.
   ''' </summary>
   Private Sub CodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged, CountUpDown.ValueChanged, CountUpDown.TextChanged
      Me.WarningLabel.Text = Resources.Lids.arquivo & Me.CodeTextBox.Text & Formatacao.ImpZeros(Nothing, CInt(Me.CountUpDown.Value), False, True, False)

      ' A 10-character code with count 4 gives 14, so red; count 3 gives 13, allowed.
      Dim carac As Integer = CInt(Me.CodeTextBox.Text.Length + Me.CountUpDown.Value)

      Me.WarningLabel.ForeColor = If(carac > 13, Color.Red, Me.PromptLabel.ForeColor)
   End Sub

   Private Sub Closes(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
      FormStateHelpers.SaveFormFields(Me, String.Empty)
   End Sub

   Private Sub OkButton_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles OkButton.Click
      Dim carac As Integer = CInt(Me.CodeTextBox.Text.Length + Me.CountUpDown.Value)

      If carac > 13 Then
         Geral.ExibeErros(Resources.Errmgs.nome_muito_longo & carac & Resources.Errmgs.caracteres_maximo)
         ' Returning before Close with result None leaves the dialog open for correction.
         Me.DialogResult = DialogResult.None
         Return
      End If

      Me.DialogResult = DialogResult.OK
      Me.Close()
   End Sub

   ''' <summary>
   ''' Retorna a precisão do objeto unicode selecionada.
   ''' </summary>
   Public Function SelectedLength() As Integer
      Return CInt(Me.CountUpDown.Value)
   End Function

   ''' <summary>
   ''' Retorna a espécie do objeto unicode selecionada.
   ''' </summary>
   Public Function GetCode() As String
      Return Me.CodeTextBox.Text
   End Function
End Class
