''' <summary>
''' The program's host: AppHost.AppSession is the set of the program's forms (the forms of
''' My.Forms, also reached under the other names the screens use), AppHost.AppInfo is
''' My.Application and AppHost.SystemInfo is My.Computer. FormHost is partial: each group of
''' screens adds the names its own files use.
''' </summary>
Partial Friend NotInheritable Class AppHost

    Private Shared ReadOnly _formHost As New FormHost

    Public Shared ReadOnly Property AppSession As FormHost
        Get
            Return _formHost
        End Get
    End Property

    Public Shared ReadOnly Property AppInfo As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    Public Shared ReadOnly Property SystemInfo As Microsoft.VisualBasic.Devices.Computer
        Get
            Return My.Computer
        End Get
    End Property

    Partial Public NotInheritable Class FormHost

        ''' <summary>The login form, the first screen of the program.</summary>
        Public Property StartForm As DatabaseLoginForm
            Get
                Return My.Forms.DatabaseLoginForm
            End Get
            Set(value As DatabaseLoginForm)
                My.Forms.DatabaseLoginForm = value
            End Set
        End Property

        Public Function GetLoginForm() As DatabaseLoginForm
            Return My.Forms.DatabaseLoginForm
        End Function

        ''' <summary>The main window.</summary>
        Public Property MainWindow As MainForm
            Get
                Return My.Forms.MainForm
            End Get
            Set(value As MainForm)
                My.Forms.MainForm = value
            End Set
        End Property

        Public Sub SetMainWindow(ByVal value As MainForm)
            My.Forms.MainForm = value
        End Sub

        Public Function vsy() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function GetOpenWindows() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function GetAboutForm() As AboutForm
            Return My.Forms.AboutForm
        End Function

        Public Sub SetAboutForm(ByVal value As AboutForm)
            My.Forms.AboutForm = value
        End Sub

        ''' <summary>The print preview window.</summary>
        Public Function GetPrintPreview() As PrintPreviewForm
            Return My.Forms.PrintPreviewForm
        End Function

        Public Sub ReleasePrintPreview(ByVal value As PrintPreviewForm)
            My.Forms.PrintPreviewForm = value
        End Sub

        Public ReadOnly Property RegistryForm As RegistryForm
            Get
                Return My.Forms.RegistryForm
            End Get
        End Property

        Public Function GetInstance() As MainForm
            Return My.Forms.MainForm
        End Function

    End Class

End Class
