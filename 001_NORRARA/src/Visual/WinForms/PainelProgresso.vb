' A progress panel: a group box whose title is TextCaption, a label whose text, alignment and font
' are exposed, and two progress bars. The bars are exposed read-only so callers set their ranges
' and values directly.
Imports NORRARA.Visual.WinForms.Base

Namespace Visual.WinForms

    <System.Security.SecuritySafeCritical()> _
    <System.Drawing.ToolboxBitmap(GetType(ProgressBar))> _
    Public NotInheritable Class PainelProgresso

        Public Sub New()
            InitializeComponent()
        End Sub

        Property TextCaption As String
            Get
                Return GroupBoxMain.Text
            End Get
            Set(value As String)
                GroupBoxMain.Text = value
            End Set
        End Property

        Property TextAlign As ContentAlignment
            Get
                Return TextLabel.TextAlign
            End Get
            Set(value As ContentAlignment)
                TextLabel.TextAlign = value
            End Set
        End Property

        Property TextFont As Font
            Get
                Return TextLabel.Font
            End Get
            Set(value As Font)
                TextLabel.Font = value
            End Set
        End Property

        ''' <summary>
        ''' Overrides Text to read and write the inner label, so setting Text changes the label, not
        ''' the group box caption.
        ''' </summary>
        Overrides Property Text As String
            Get
                Return TextLabel.Text
            End Get
            Set(value As String)
                TextLabel.Text = value
            End Set
        End Property

        ReadOnly Property ProgressBar1 As ProgressBar
            Get
                Return ProgressBar_1
            End Get
        End Property

        ReadOnly Property ProgressBar2 As ProgressBar
            Get
                Return ProgressBar_2
            End Get
        End Property

        ''' <summary>
        ''' Steps by one only while below Maximum, so repeated calls stop at the top instead of
        ''' exceeding it; DoEvents runs only when the value moved.
        ''' </summary>
        Public Sub IncrementValueProgressBar1()
            If ProgressBar_1.Value < ProgressBar_1.Maximum Then
                ProgressBar_1.Value += 1
                DoEvents()
            End If
        End Sub

        ''' <summary>
        ''' Same stepping rule, applied to the second bar.
        ''' </summary>
        Public Sub IncrementValueProgressBar2()
            If ProgressBar_2.Value < ProgressBar_2.Maximum Then
                ProgressBar_2.Value += 1
                DoEvents()
            End If
        End Sub

    End Class

End Namespace
