' Wraps an inner rich text box (rtbText) in a user control that passes on its text changes at once
' and again after typing pauses, and lets callers restyle every regex match. The Handle flag is
' set while ClearStyle or RangeSetStyle move selections or change formatting, and
' LockEventsUpdates also hides the inner box; while either is set, neither TextChanged nor
' TextChangedDelayed is raised. The delayed event comes from a Windows Forms timer that each
' passed-on change restarts, so a burst of typing yields one TextChangedDelayed after the last
' keystroke. Setting LockEventsUpdates to True saves the selection and setting it back to False
' restores it, so the two assignments belong in pairs.
Imports System.Text.RegularExpressions

Namespace Visual.WinForms
Public Class RichTextBox

#Region "Delegate"
    Public Delegate Sub TextChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub TextChangedDelayedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region " Class TextStyle "
    ''' <summary>
    ''' Colors and a font style for RangeSetStyle; a color left as Color.Empty leaves that color of
    ''' each match unchanged.
    ''' </summary>
    Public Class TextStyle
        Sub New(ByVal foreBrush As Color, ByVal backgroundBrush As Color, ByVal fontStyle As FontStyle)
            Me.ForeBrush = foreBrush
            Me.BackgroundBrush = backgroundBrush
            Me.FontStyle = fontStyle
        End Sub

        Public Property ForeBrush As Color
        Public Property BackgroundBrush As Color
        Public Property FontStyle As FontStyle
    End Class
#End Region

#Region "Event"
    Public Event TextChanged As TextChangedEventHandler
    Public Event TextChangedDelayed As TextChangedDelayedEventHandler
#End Region

#Region "Declaração Timer"
    ''' <summary>
    ''' Tick fires once the interval, 100 ms unless DelayedTextChangedInterval changes it, passes
    ''' without another restart.
    ''' </summary>
    Private WithEvents DelayedTextChangedTimer As New System.Windows.Forms.Timer()
#End Region

    Public Sub New()
        InitializeComponent()
        Me.DelayedTextChangedTimer.Interval = 100
        Me.DelayedTextChangedTimer.Enabled = False
        Me.rtbText.AllowDrop = False
        ' The timer is created as a field rather than through the designer, so this handler
        ' disposes it together with the control.
        AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs) Me.DelayedTextChangedTimer.Dispose()
    End Sub

#Region "Declaração das Variáveis de Controle"
    ''' <summary>
    ''' True while this class changes selections or formatting itself, so the inner TextChanged
    ''' events those edits cause are not passed on.
    ''' </summary>
    Private Handle As Boolean = False

    Private Locked As Boolean = False

    Private SelStart As Integer = 0
    Private SelLen As Integer = 0
#End Region

#Region "Propriedade: Bloquear Atualização de Conteúdo do Controle"
    Public Property LockEventsUpdates() As Boolean
        Get
            Return Me.Locked
        End Get
        Set(ByVal value As Boolean)
            Me.Locked = value

            ' The inner box stays hidden while locked; on unlock the saved selection is put back
            ' before the box is shown again.
            If value = True Then
                Me.rtbText.Visible = False
                SelStart = Me.rtbText.SelectionStart
                SelLen = Me.rtbText.SelectionLength
            Else
                Me.rtbText.SelectionStart = SelStart
                Me.rtbText.SelectionLength = SelLen
                Me.rtbText.Visible = True
            End If
        End Set
    End Property
#End Region

#Region "Propriedade: Delayed Text Changed Interval"
    Public Property DelayedTextChangedInterval() As Integer
        Get
            Return Me.DelayedTextChangedTimer.Interval
        End Get
        Set(ByVal value As Integer)
            Me.DelayedTextChangedTimer.Interval = value
        End Set
    End Property
#End Region

#Region "Propriedade: ReadOnly"
    Public Property [ReadOnly]() As Boolean
        Get
            Return Me.rtbText.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            Me.rtbText.ReadOnly = value
        End Set
    End Property
#End Region

#Region "Propriedade: Conteúdo"
    Public Overrides Property Text() As String
        Get
            Return Me.rtbText.Text
        End Get
        Set(ByVal value As String)
            Me.rtbText.Text = value
        End Set
    End Property
#End Region

#Region "Propriedade: TextLength"
    Public ReadOnly Property TextLength() As Integer
        Get
            Return Me.rtbText.TextLength
        End Get
    End Property
#End Region

#Region "Evento: Text Changed"
    Private Sub rtbText_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rtbText.TextChanged
        If Me.Handle = False And Me.LockEventsUpdates = False Then
            RaiseEvent TextChanged(sender, e)
            ' Stop then Start resets the countdown: with the 100 ms default, keystrokes 50 ms
            ' apart keep postponing the delayed event until typing pauses for 100 ms.
            Me.DelayedTextChangedTimer.Stop()
            Me.DelayedTextChangedTimer.Start()
        End If
    End Sub
#End Region

#Region "Evento: Delayed Text Changed"
    Private Sub DelayedTextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DelayedTextChangedTimer.Tick
        If Me.Handle = False And Me.LockEventsUpdates = False Then
            ' Disabling here makes the timer fire once per restart from rtbText_TextChanged.
            If Me.DelayedTextChangedTimer.Enabled Then Me.DelayedTextChangedTimer.Enabled = False
            RaiseEvent TextChangedDelayed(sender, e)
        End If
    End Sub
#End Region

#Region "Rotina: Remove Styles"
    Public Sub ClearStyle()
        Me.Handle = True
        If Me.LockEventsUpdates = False Then Me.rtbText.SuspendLayout()

        Dim selectionStart As Integer = Me.rtbText.SelectionStart
        Dim selectionLength As Integer = Me.rtbText.SelectionLength

        ' Resets the whole text to black, the control's own font and left alignment, then restores
        ' the caller's selection.
        Me.rtbText.SelectAll()
        Me.rtbText.SelectionColor = Color.Black
        Me.rtbText.SelectionFont = Me.rtbText.Font
        Me.rtbText.SelectionAlignment = HorizontalAlignment.Left

        Me.rtbText.SelectionStart = selectionStart
        Me.rtbText.SelectionLength = selectionLength

        If Me.LockEventsUpdates = False Then Me.rtbText.ResumeLayout()
        Me.Handle = False
    End Sub
#End Region

#Region "Rotina: Set Style Range"
    Public Sub RangeSetStyle(ByRef Style As TextStyle, ByVal RegexPattern As String, Optional ByVal options As RegexOptions = RegexOptions.None, Optional ByVal align As HorizontalAlignment = HorizontalAlignment.Left)
        Me.Handle = True

        Dim selectionStart As Integer = 0
        Dim selectionLength As Integer = 0

        ' When locked, the selection is neither saved nor restored here, since the
        ' LockEventsUpdates setter restores the one saved when locking began.
        If Me.LockEventsUpdates = False Then
            Me.rtbText.SuspendLayout()

            selectionStart = Me.rtbText.SelectionStart
            selectionLength = Me.rtbText.SelectionLength
        End If

        Dim regexObj As Regex = Nothing

        If options = System.Text.RegularExpressions.RegexOptions.None Then
            regexObj = New Regex(RegexPattern)
        Else
            regexObj = New Regex(RegexPattern, options)
        End If

        ' Each match is selected and formatted in turn; a match at index 4 with length 3 selects
        ' characters 4 to 6.
        For Each resultMatch As Match In regexObj.Matches(Me.Text)
            Me.rtbText.SelectionStart = resultMatch.Index
            Me.rtbText.SelectionLength = resultMatch.Length

            ' Colors are assigned only when they differ from the current selection, so text
            ' already styled is not rewritten.
            If Style.BackgroundBrush <> Color.Empty AndAlso Me.rtbText.SelectionBackColor <> Style.BackgroundBrush Then Me.rtbText.SelectionBackColor = Style.BackgroundBrush
            If Style.ForeBrush <> Color.Empty AndAlso Me.rtbText.SelectionColor <> Style.ForeBrush Then Me.rtbText.SelectionColor = Style.ForeBrush

            ' The font keeps the control's family and size but takes Style.FontStyle; the Using
            ' block disposes it at the end of each iteration.
            Using New_Font As New Font(Me.rtbText.Font, Style.FontStyle)
                If New_Font.Equals(Me.rtbText.SelectionFont) = False Then Me.rtbText.SelectionFont = New_Font
            End Using

            ' Alignment applies to whole paragraphs, so it reaches every line that holds part of
            ' the match.
            If Me.rtbText.SelectionAlignment <> align Then Me.rtbText.SelectionAlignment = align
        Next

        If Me.LockEventsUpdates = False Then
            Me.rtbText.SelectionStart = selectionStart
            Me.rtbText.SelectionLength = selectionLength
            Me.rtbText.ResumeLayout()
        End If
        Me.Handle = False
    End Sub
#End Region

End Class
End Namespace
