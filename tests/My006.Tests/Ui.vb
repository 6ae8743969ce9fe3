Imports System.Threading

''' <summary>
''' Runs the program's forms on one UI thread with its own message loop, the way the program runs
''' them. A watchdog timer on that thread answers the modal windows the program opens (message
''' boxes, prompts): a handler the test set may act on a window; any other is recorded and closed.
''' </summary>
Friend NotInheritable Class Ui

    Private Shared _thread As Thread
    Private Shared _invoker As Control
    Private Shared ReadOnly _ready As New ManualResetEvent(False)
    Private Shared _timer As System.Windows.Forms.Timer

    ''' <summary>Caption and text of each modal window the watchdog closed.</summary>
    Friend Shared ReadOnly Dialogs As New List(Of String)

    ''' <summary>Handlers tried on each modal window; True when the handler took care of it.</summary>
    Friend Shared ReadOnly Handlers As New List(Of Func(Of Form, Boolean))

    Private Shared Sub Start()
        If _thread IsNot Nothing Then Return
        _thread = New Thread(AddressOf Loop1)
        _thread.SetApartmentState(ApartmentState.STA)
        _thread.IsBackground = True
        _thread.Start()
        _ready.WaitOne()
    End Sub

    Private Shared Sub Loop1()
        Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("pt-BR")
        ' An exception the program leaves unhandled in an event is recorded, as the program's
        ' own error box would show it, instead of ending the test host.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
        AddHandler Application.ThreadException, Sub(o, ev)
                                                   SyncLock Dialogs
                                                       Dialogs.Add("Unhandled: " & ev.Exception.GetType().Name & ": " & ev.Exception.Message)
                                                   End SyncLock
                                               End Sub
        _invoker = New Control()
        _invoker.CreateControl()
        Dim h = _invoker.Handle
        _timer = New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler _timer.Tick, AddressOf Watch
        _timer.Start()
        _ready.Set()
        Application.Run()
    End Sub

    ''' <summary>Runs the action on the UI thread and waits for it; its exception is thrown here.</summary>
    Friend Shared Sub Run(ByVal action As Action, Optional ByVal timeoutSeconds As Integer = 120)
        Start()
        Dim err As Exception = Nothing
        Dim done As New ManualResetEvent(False)
        _invoker.BeginInvoke(CType(Sub()
                                       Try
                                           action()
                                       Catch ex As Exception
                                           err = ex
                                       Finally
                                           done.Set()
                                       End Try
                                   End Sub, MethodInvoker))
        If Not done.WaitOne(timeoutSeconds * 1000) Then
            Throw New TimeoutException("UI action did not end; windows: " & String.Join(" | ", OpenWindows()))
        End If
        If err IsNot Nothing Then Throw New Exception("UI action failed: " & Describe(err))
    End Sub

    ''' <summary>Type, message and stack of an exception (Mono's Exception.ToString fails on some stacks).</summary>
    Friend Shared Function Describe(ByVal ex As Exception) As String
        Dim texto As String = String.Empty
        Do While ex IsNot Nothing
            Dim pilha As String
            Try
                pilha = ex.StackTrace
            Catch
                pilha = "(no stack)"
            End Try
            texto &= ex.GetType().FullName & ": " & ex.Message & vbLf & pilha & vbLf
            ex = ex.InnerException
        Loop
        Return texto
    End Function

    Friend Shared Function [Get](Of T)(ByVal f As Func(Of T)) As T
        Dim r As T = Nothing
        Run(Sub() r = f())
        Return r
    End Function

    ''' <summary>Lets the UI thread handle what is queued (timers, paints) for a while.</summary>
    Friend Shared Sub Pump(Optional ByVal milliseconds As Integer = 300)
        Run(Sub()
                Dim fim = DateTime.Now.AddMilliseconds(milliseconds)
                Do While DateTime.Now < fim
                    Application.DoEvents()
                    Thread.Sleep(20)
                Loop
            End Sub)
    End Sub

    Friend Shared Function OpenWindows() As List(Of String)
        Dim l As New List(Of String)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            l.Add(f.GetType().Name & ":" & f.Text & If(f.Visible, "", "(hidden)"))
        Next
        Return l
    End Function

    ''' <summary>Text shown by a window: its caption plus the text fields a message box keeps.</summary>
    Friend Shared Function TextOf(ByVal f As Form) As String
        Dim partes As New List(Of String) From {f.Text}
        For Each campo In f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
            If campo.FieldType Is GetType(String) AndAlso campo.Name.ToLower().Contains("text") Then
                Dim v = TryCast(campo.GetValue(f), String)
                If Not String.IsNullOrEmpty(v) Then partes.Add(v)
            End If
        Next
        For Each c As Control In f.Controls
            If TypeOf c Is Label AndAlso c.Text <> String.Empty Then partes.Add(c.Text)
        Next
        Return String.Join(" | ", partes)
    End Function

    Private Shared _busy As Boolean

    Private Shared Sub Watch(ByVal sender As Object, ByVal e As EventArgs)
        If _busy Then Return
        _busy = True
        Try
            Dim janelas As New List(Of Form)(Application.OpenForms.Cast(Of Form))
            ' Mono's message boxes are not listed in OpenForms; the active window is.
            If Form.ActiveForm IsNot Nothing AndAlso Not janelas.Contains(Form.ActiveForm) Then janelas.Add(Form.ActiveForm)
            For Each f As Form In janelas
                If Not (f.Modal AndAlso f.Visible) Then Continue For
                Dim tratado As Boolean = False
                For Each h In Handlers.ToArray()
                    If h(f) Then tratado = True : Exit For
                Next
                If tratado Then Continue For
                SyncLock Dialogs
                    Dialogs.Add(f.GetType().Name & ": " & TextOf(f))
                End SyncLock
                f.DialogResult = DialogResult.Cancel
                f.Close()
            Next
        Catch
        Finally
            _busy = False
        End Try
    End Sub

    Friend Shared Sub ClearDialogs()
        SyncLock Dialogs
            Dialogs.Clear()
        End SyncLock
        Handlers.Clear()
    End Sub

    Friend Shared Function DialogsText() As String
        SyncLock Dialogs
            Return String.Join(Environment.NewLine, Dialogs)
        End SyncLock
    End Function
End Class
