Imports System.Windows.Forms

Namespace Visual
''' <summary>
''' Displays a progress dialog. MUST BE USED INSIDE A SUB! Not inside a Function!
''' </summary>
<Security.SecuritySafeCritical()>
Public Class PopUpProgress

#Region "Variáveis/Propriedades"

    ''' <summary>
    ''' Dialog instance
    ''' </summary>
    Private Progress As WaitForm = Nothing
    Private Owner As Form = Nothing

#End Region

#Region "Funções"

    Public Sub New(Optional ByRef Owner As Form = Nothing)
        ' Show disables the owner unless DisableOwnerForm is False. Hide re-enables and focuses
        ' the owner in every case.
        Me.Owner = Owner
    End Sub

    Private Sub HideProgress()
        If Progress Is Nothing Then Exit Sub
        Progress.Hide()
        Progress.Dispose()
        ' Dropping the reference makes the next Show or Show2 create a fresh WaitForm.
        Progress = Nothing
    End Sub

    Private Sub NewProgress()
        ' The open dialog is reused, so repeated Show calls reset its values instead of opening a
        ' second window.
        If Progress IsNot Nothing Then Exit Sub
        Progress = New WaitForm()
        Progress.Show()
    End Sub

    ''' <summary>
    ''' Shows a progress dialog
    ''' </summary>
    ''' <param name="Max">Max progress value</param>
    ''' <param name="Status">Optional status message</param>
    ''' <remarks></remarks>
    Public Sub Show(Optional ByVal Max As Integer = 100,
                    Optional ByVal Status As String = "",
                    Optional ByVal Title As String = "",
                    Optional ByVal UpdateCursor As Boolean = True,
                    Optional ByVal DisableOwnerForm As Boolean = True)
        ' Ensure Progress dialog exists
        NewProgress()
        ' Get Progress dialog reference
        With Progress
            ' Disable owner form
            If DisableOwnerForm AndAlso Owner IsNot Nothing Then Owner.Enabled = False
            ' Define progress values of the dialog
            .DetailProgressBar.Minimum = 0
            ' A Max of zero or less is clamped to 1 so the bar still has a valid range.
            .DetailProgressBar.Maximum = If(Max <= 0, 1, Max)
            .DetailProgressBar.Value = 0
            ' Define Progress dialog title, if provided
            If Not String.IsNullOrWhiteSpace(Title) Then .Text = Title
            ' Define Progress dialog main status, if provided
            If Not String.IsNullOrWhiteSpace(Status) Then .StatusLabel.Text = Status
        End With
        ' Define the rotating circle cursor to status 'working' if needed
        If UpdateCursor Then Forms.Cursor(Cursors.WaitCursor, Nothing)
    End Sub

    ''' <summary>
    ''' Updates the progress dialog status
    ''' </summary>
    Public Sub Status(Optional ByVal Status As String = "")
        ' Unlike Update, this sets the label even for empty text, so calling it without a status
        ' clears the label.
        If Progress Is Nothing Then Exit Sub
        ' Updates progress dialog main status
        Progress.StatusLabel.Text = Trim(Status)
    End Sub


    ''' <summary>
    ''' Updates the progress dialog
    ''' </summary>
    ''' <param name="Value">Value to which update the progress. If empty updates 1 value</param>
    ''' <param name="Status">Main status message update (if empty does not change)</param>
    Private _IsUpdating As Boolean = False
    Public Sub Update(Optional ByVal Value As Integer = -1,
                            Optional ByVal Status As String = "", Optional ByVal SumValue As Boolean = False)
        ' Avoid recursivity
        If _IsUpdating OrElse Progress Is Nothing Then Exit Sub
        ' The flag is cleared before DoEvents. It only blocks calls made while the bar values are
        ' being set, not calls from messages pumped below.
        _IsUpdating = True
        ' Update the progress dialog
        If Value = -1 Then
            ' Update a simple step
            If Progress.DetailProgressBar.Value + 1 <= Progress.DetailProgressBar.Maximum Then
                ' The default Value of -1 means a single step, which stops at Maximum.
                Progress.DetailProgressBar.Value += 1
            Else
                Progress.DetailProgressBar.Value = Progress.DetailProgressBar.Maximum
            End If
        Else
            ' Updates multiple steps, defined by value
            If SumValue Then
                ' The sum is clamped: with Maximum 10 and current value 8, adding 5 gives 10, not
                ' 13.
                If Progress.DetailProgressBar.Value + Value <= Progress.DetailProgressBar.Maximum Then
                    Progress.DetailProgressBar.Value = Progress.DetailProgressBar.Value + Value
                Else
                    Progress.DetailProgressBar.Value = Progress.DetailProgressBar.Maximum
                End If
            Else
                ' Without SumValue, Value replaces the current position, and anything above
                ' Maximum becomes Maximum.
                If Value <= Progress.DetailProgressBar.Maximum Then
                    Progress.DetailProgressBar.Value = Value
                Else
                    Progress.DetailProgressBar.Value = Progress.DetailProgressBar.Maximum
                End If
            End If
        End If
        ' Update Main status if needed
        If Not String.IsNullOrWhiteSpace(Status) Then Progress.StatusLabel.Text = Status
        _IsUpdating = False
        ' Processa as mensagens para que o Progress possa atualizar a UI
        Forms.DoEvents()
    End Sub

    ''' <summary>
    ''' Hides the progress dialog
    ''' </summary>
    Public Sub Hide(Optional ByVal UpdateCursor As Boolean = True)
        ' Só tem mais a fechar?
        If Progress IsNot Nothing Then Progress.DetailProgressBar.Value = Progress.DetailProgressBar.Maximum
        ' Termina
        Call HideProgress()
        'Agora não faz mais nada, exatamente como estava antes de usar um Progress, inclusive a janela que estava chamando
        If Owner IsNot Nothing Then Owner.Enabled = True : Owner.Focus()
        ' The cursor reset and owner re-enabling happen even if no dialog was open.
        If UpdateCursor Then Forms.Cursor(Cursors.Default, Nothing)
    End Sub

    ''' <summary>
    ''' Mostra a Barra 2 no progress
    ''' </summary>
    Public Sub Show2(Optional ByVal Max As Integer = 100, Optional ByVal Status As String = "")
        ' Garante que o Progress existe
        NewProgress()
        ' Get Progress reference
        With Progress
            ' Mostra barra 2
            .MainProgressBar.Visible = True
            ' Define valores de progresso
            .MainProgressBar.Minimum = 0
            .MainProgressBar.Maximum = If(Max <= 0, 1, Max)
            ' Show2 only reveals and resets bar 2. It does not disable the owner or change the
            ' cursor.
            .MainProgressBar.Value = 0
            ' Define status principal
            If Not String.IsNullOrWhiteSpace(Status) Then .StatusLabel.Text = Status
        End With
    End Sub

    ''' <summary>
    ''' Sets the value of bar 2
    ''' </summary>
    Private _IsUpdating2 As Boolean = False
    ''' <summary>
    ''' Atualiza o valor do progress bar 2 - se SumValue estiver marcado soma o valor de value ao valor atual, se desmarcado substitui
    ''' </summary>
    Public Sub Update2(Optional ByVal Value As Integer = -1, Optional ByVal SumValue As Boolean = False,
                       Optional ByVal Status As String = "")
        ' Evita recursão - pode haver ainda alguma mensagem dentro do loop para atualizar a UI
        If _IsUpdating2 OrElse Progress Is Nothing Then Exit Sub
        ' The clamping and flag rules are the same as in Update. The parameter order here is
        ' Value, SumValue, Status.
        _IsUpdating2 = True
        ' Atualiza o Progress
        If Value = -1 Then
            ' Apenas atualiza um item
            If Progress.MainProgressBar.Value + 1 <= Progress.MainProgressBar.Maximum Then
                Progress.MainProgressBar.Value += 1
            Else
                Progress.MainProgressBar.Value = Progress.MainProgressBar.Maximum
            End If
        Else
            ' Atualiza múltiplos itens, definidos pelo valor informado
            If SumValue Then
                If Progress.MainProgressBar.Value + Value <= Progress.MainProgressBar.Maximum Then
                    Progress.MainProgressBar.Value = Progress.MainProgressBar.Value + Value
                Else
                    Progress.MainProgressBar.Value = Progress.MainProgressBar.Maximum
                End If
            Else
                If Value <= Progress.MainProgressBar.Maximum Then
                    Progress.MainProgressBar.Value = Value
                Else
                    Progress.MainProgressBar.Value = Progress.MainProgressBar.Maximum
                End If
            End If
        End If
        ' Atualiza o status principal caso informado
        If Not String.IsNullOrWhiteSpace(Status) Then Progress.StatusLabel.Text = Status
        _IsUpdating2 = False
        ' Processa as mensagens para que o Progress possa atualizar a UI
        Forms.DoEvents()
    End Sub

    ''' <summary>
    ''' Esconde o progress bar 2
    ''' </summary>
    Public Sub Hide2()
        ' Só tem mais um a fechar?
        If Progress IsNot Nothing Then Progress.MainProgressBar.Value = Progress.MainProgressBar.Maximum : Progress.MainProgressBar.Visible = False
    End Sub

    ''' <summary>
    ''' Retorna a instância da Progress Bar dialog 1
    ''' </summary>
    Public ReadOnly Property Bar1 As ProgressBar
        Get
            ' Returns Nothing when no dialog is open, for example before Show or after Hide.
            If Progress Is Nothing Then Return Nothing
            Return Progress.DetailProgressBar
        End Get
    End Property

    ''' <summary>
    ''' Retorna a instância da Progress Bar 2
    ''' </summary>
    Public ReadOnly Property Bar2 As ProgressBar
        Get
            If Progress Is Nothing Then Return Nothing
            Return Progress.MainProgressBar
        End Get
    End Property

#End Region

End Class
End Namespace
