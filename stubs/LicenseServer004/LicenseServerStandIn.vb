' Stands in for the licence server of 004_QuadatroRecursos (online activation of
' LicenseManager.ActivateOnline and the daily check of AppSession.ValidateActivation), which
' cannot be had here. It listens at the address of the LicenseServer setting (this machine) and
' refuses every request (HTTP 403, empty answer), so no licence is ever activated or confirmed
' through it.

''' <summary>Licence-server stand-in that refuses every request.</summary>
Public NotInheritable Class LicenseServerStandIn
    Implements IDisposable

    Private ReadOnly _listener As New System.Net.HttpListener
    Private _worker As System.Threading.Thread
    Private _requests As Integer

    ''' <summary>Number of requests refused so far.</summary>
    Public ReadOnly Property RequestCount As Integer
        Get
            Return System.Threading.Interlocked.CompareExchange(_requests, 0, 0)
        End Get
    End Property

    ''' <summary>Starts listening at the given address (for example the LicenseServer setting).</summary>
    Public Sub Start(ByVal baseAddress As String)
        Dim prefix As String = baseAddress.TrimEnd("/"c) & "/"
        _listener.Prefixes.Add(prefix)
        _listener.Start()
        _worker = New System.Threading.Thread(AddressOf Serve)
        _worker.IsBackground = True
        _worker.Start()
    End Sub

    Private Sub Serve()
        Do While _listener.IsListening
            Dim context As System.Net.HttpListenerContext
            Try
                context = _listener.GetContext()
            Catch
                Exit Do
            End Try
            System.Threading.Interlocked.Increment(_requests)
            Try
                context.Response.StatusCode = 403
                context.Response.ContentLength64 = 0
                context.Response.Close()
            Catch
            End Try
        Loop
    End Sub

    Public Sub [Stop]()
        If _listener.IsListening Then
            _listener.Stop()
        End If
        _listener.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop]()
    End Sub

End Class
