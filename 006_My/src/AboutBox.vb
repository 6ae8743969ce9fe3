' Sets up the about form on load: it takes its icon from the resource library, reports itself to
' MainForm's window list, then fills the title and date labels with text read through the INI
' file. Captions load once per form instance unless Initialize is called with force.
Imports QUAVOTRA


Partial Public NotInheritable Class AboutBox

    Private Sub Form_Load( _
    ByVal sender As Object, _
    ByVal e As EventArgs) _
    Handles MyBase.Load
        '
        Icon = QUAVOTRA.ResLib.AppResLib.RecIcone("frmConfig")
        '
        Call My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        '
        Call Initialize(False)
        '
    End Sub

    ''' <summary>
    ''' Reports to MainForm's window list again on close, with the same arguments as at load, then
    ''' releases the form.
    ''' </summary>
    Private Sub Form_FormClosed( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.FormClosedEventArgs) _
    Handles MyBase.FormClosed
        '
        Call My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        '
        MyBase.Dispose()
        '
    End Sub

    ''' <summary>
    ''' The Static flag keeps its value across calls on this instance, so later calls without force
    ''' leave the labels as they are.
    ''' </summary>
    Public Sub Initialize(Optional _
    force As Boolean = False)
        '
        Static initialized As Boolean
        '
        If force OrElse _
            Not initialized Then
            '
            Call LoadCaptions()
            '
            initialized = True
            '
        End If
        '
    End Sub

    Private Sub LoadCaptions()
        '
        TitleLabel.Text = AppRuntime.Paths.IniFile.GetText("Planilha/Temporada:", True)
        '
        DateTimeLabel.Text = AppRuntime.Paths.IniFile.GetText("Data/hora última rep.:", True)
        '
    End Sub

End Class
