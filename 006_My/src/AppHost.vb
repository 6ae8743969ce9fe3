''' <summary>
''' The program's application objects under the names some screens call them: its main window, the
''' report preview, the list selector and the open-window list of the main window. Each member
''' hands on to the My object or MainForm member.
''' </summary>
Friend Module AppHost

    Public Function Instance() As AppInstance
        Return AppInstance.Current
    End Function

    Public Function Instancia() As AppInstance
        Return AppInstance.Current
    End Function

    Public ReadOnly Property Forms As AppInstance
        Get
            Return AppInstance.Current
        End Get
    End Property

    ''' <summary>The open forms of the program as the screens reach them.</summary>
    Friend NotInheritable Class AppInstance
        Friend Shared ReadOnly Current As New AppInstance

        Public Function MainWindow() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function MainForm() As MainForm
            Return My.Forms.MainForm
        End Function

        Public ReadOnly Property frmPaiMDI As AppInstance
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property JanelaSuporte As AppInstance
            Get
                Return Me
            End Get
        End Property

        Public Function Historico() As AppInstance
            Return Me
        End Function

        Public ReadOnly Property lsGuia As AppInstance
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The large icons of the main window.</summary>
        Public ReadOnly Property LstGrandes As System.Windows.Forms.ImageList
            Get
                Return My.Forms.MainForm.LargeIcons
            End Get
        End Property

        Public Function ReportPreview() As ReportPreviewForm
            Return My.Forms.ReportPreviewForm
        End Function

        Public Sub SetReportPreview(ByVal Form As ReportPreviewForm)
            My.Forms.ReportPreviewForm = Form
        End Sub

        Public Function ListSelector() As ListSelectorForm
            Return My.Forms.ListSelectorForm
        End Function

        ' Screens report themselves to the main window's open-window list under these names.
        Public Sub MDISetTelasMenu(ByVal formText As String, ByVal formType As String, ByVal keepList As Boolean)
            My.Forms.MainForm.RefreshFormList(formText, formType, keepList)
        End Sub

        Public Sub AdicionaJanelaSuporte(ByVal formText As String, ByVal formType As String, ByVal keepList As Boolean)
            My.Forms.MainForm.RefreshFormList(formText, formType, keepList)
        End Sub

        Public Sub RegistraJanela(ByVal formText As String, ByVal formType As String, ByVal keepList As Boolean)
            My.Forms.MainForm.RefreshFormList(formText, formType, keepList)
        End Sub
    End Class
End Module

''' <summary>Screens report their opening and closing to the main window's open-window list under this name.</summary>
Friend Module GerenciadorHelp
    Public Sub ExibirHelp(ByVal formText As String, ByVal formType As String, ByVal keepList As Boolean)
        My.Forms.MainForm.RefreshFormList(formText, formType, keepList)
    End Sub
End Module
