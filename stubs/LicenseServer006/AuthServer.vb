' Stand-in for the licence server that 006_My (RepVendas) asks at login
' (LicenseManager.ValidateLicense: GET <ServidorLicenca>?LOGIN=..&MACHINE=..&SISTEMA=..&VERSAO=..
' with uid/pwd). The real server can't be had; this one listens on this machine and always
' refuses: every request gets HTTP 403 with an empty body, so no user type is ever granted.

''' <summary>HTTP listener that answers every licence check with a refusal.</summary>
Public NotInheritable Class AuthServer
    Implements IDisposable

    Private ReadOnly _listener As New System.Net.HttpListener
    Private _thread As System.Threading.Thread
    Private _requests As Integer

    ''' <summary>Number of requests answered so far.</summary>
    Public ReadOnly Property RequestCount As Integer
        Get
            Return System.Threading.Volatile.Read(_requests)
        End Get
    End Property

    ''' <summary>Path and query of the last request (empty before the first one).</summary>
    Public Property LastRequest As String = String.Empty

    Public Sub New(ByVal port As Integer)
        _listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
    End Sub

    Public Sub Start()
        _listener.Start()
        _thread = New System.Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        _thread.Start()
    End Sub

    Private Sub Serve()
        Do While _listener.IsListening
            Dim ctx As System.Net.HttpListenerContext
            Try
                ctx = _listener.GetContext()
            Catch
                Exit Do
            End Try
            LastRequest = ctx.Request.Url.PathAndQuery
            System.Threading.Interlocked.Increment(_requests)
            ctx.Response.StatusCode = 403
            ctx.Response.ContentLength64 = 0
            ctx.Response.Close()
        Loop
    End Sub

    Public Sub [Stop]()
        If _listener.IsListening Then _listener.Stop()
        _listener.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop]()
    End Sub
End Class

Friend Module Program
    ''' <summary>Runs the stand-in on the port given (default 8006) until Enter is pressed.</summary>
    Sub Main(ByVal args As String())
        Dim port As Integer = 8006
        If args.Length > 0 Then Integer.TryParse(args(0), port)
        Using server As New AuthServer(port)
            server.Start()
            Console.WriteLine("Licence server stand-in (always refuses) on http://127.0.0.1:" & port & "/")
            Console.ReadLine()
        End Using
    End Sub
End Module
