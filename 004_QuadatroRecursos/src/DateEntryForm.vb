' Captures a code and a date-time: callers fill it through SetCode and SetDateTime, read it back
' through GetCode, Data and Hora, and DisableInput locks both inputs and hides ButtonOk.
Imports NORRARA.Formatacao

Public Class DateEntryForm


    Private Sub CadastrarRetorno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    '' Funções Publicas

    Public Sub DisableInput()
        InstructionLabel.Text = "Este funcionalidade é exclusiva para pacientes ativos. Para localizar inativos, use a funcionalidade de Edição de Pacientes!"
        CodeTextBox.ReadOnly = True
        DatePicker.Enabled = False
        ButtonOk.Visible = False
    End Sub

    Public Function GetCode() As String
        Return Trim(CodeTextBox.Text)
    End Function

    Public Sub SetCode(ByVal Str As String)
        CodeTextBox.Text = Trim(Str)
    End Sub

    Public Sub SetDateTime(ByVal NovaData As Date, ByVal NovaHora As String)
        Try
            ' Formats the date in the Vetorial layout, appends the time text and parses the joined
            ' string with CDate; any exception along the way sets the picker to 1/1/1753 instead.
            DatePicker.Value = CDate(Formata_Data(NovaData, FormatoDatas.Vetorial) & " " & NovaHora)
        Catch ex As Exception
            DatePicker.Value = #1/1/1753#
        End Try
    End Sub

    Public ReadOnly Property Data() As Date
        Get
            Return DatePicker.Value
        End Get
    End Property


    Public ReadOnly Property Hora() As String
        Get
            ' Hora and Data both read the same picker value, so they always agree.
            Return NORRARA.Formatacao.Formata_Hora(DatePicker.Value, True)
        End Get
    End Property

End Class
