' Carries the outcome of each asynchronous web service operation to the handler of its completion
' event. There is one class per operation, and all of them share the same shape. The Friend
' constructor passes the error, the cancelled flag and the user state to AsyncCompletedEventArgs,
' and it keeps the raw reply array as it was given. Result first calls RaiseExceptionIfNecessary,
' so a failed or cancelled call throws instead of returning data. Only after that check does it
' convert element 0 of the array to String. A handler should check Error and Cancelled, or catch
' the exception, before it reads Result.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfseantigo
    
    ''' <summary>
    ''' Completion data for the anularNotaFiscal call. DebuggerStepThrough makes the debugger step
    ''' over these members; it does not change run-time behaviour.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class anularNotaFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply values as received. Only index 0 is ever read, so any further elements are
        ''' ignored. An array with no elements makes Result throw IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' e is the reply array and am is the exception the call ended with, or Nothing. an is the
        ''' cancelled flag, and [as] is the user state token, which comes back unchanged through
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            ' The base class must receive the error and the cancelled flag so that Error,
            ' Cancelled and RaiseExceptionIfNecessary report how the call ended.
            MyBase.New(am, an, [as])
            ' Only the array reference is stored, so later changes to that array by its creator
            ' show through Result.
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws InvalidOperationException when Cancelled is True, and
                ' TargetInvocationException wrapping Error when Error is set. Only a completed,
                ' error-free call reaches the cast below.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off, CType from Object uses the Visual Basic string
                ' conversion. A String element comes back as the same instance, Nothing gives
                ' Nothing, and a boxed number such as 42 gives "42" rather than failing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as anularNotaFiscalCompletedEventArgs; only the operation whose reply it carries
    ''' differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class cancelarLoteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The check runs on every Get rather than once in the constructor, so reading
                ' Result twice for a failed call throws twice.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for cancelarNotaFiscal.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class cancelarNotaFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Passing Nothing for e is accepted here without a check. It only surfaces when Result
        ''' indexes the array and raises NullReferenceException.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for consultarNotaFiscal.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class consultarNotaFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The reply is typed as String, so the handler receives the text and this class
                ' does no parsing of it.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for enviarLoteCupom.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class enviarLoteCupomCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Uses the same parameter order as the other classes here: reply array, error, cancelled
        ''' flag, user state.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class enviarLoteSolrifenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the enviarLoteSolrifen reply string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Because RaiseExceptionIfNecessary runs first, the reply string is never read for
                ' a cancelled or failed call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for enviarLoteNotas.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class enviarLoteNotasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' For a reply array holding one String, for example "OK", Result returns that same
                ' String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for inutilizacao.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class inutilizacaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for obterCriticaLote.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class obterCriticaLoteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A reply element of Nothing is passed through as Nothing, so the caller must
                ' allow for a missing reply text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class obterCriticaLoteSolrifenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the obterCriticaLoteSolrifen reply string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same read path as the other classes: check the call's outcome, then take element
                ' 0 as String.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for obterLoteNotaFiscal.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class obterLoteNotaFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for obterNotaFiscal.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class obterNotaFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for obterNotasEmPDF.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class obterNotasEmPDFCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Even this reply is exposed as String. Any document content is handed over as
                ' text, and this class does no decoding.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for obterNotasEmPNG, which, like the PDF variant, exposes its reply only as
    ''' text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class obterNotasEmPNGCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for obterReciboLote.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class obterReciboLoteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class obterStatusLoteSolrifenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the obterStatusLoteSolrifen reply string.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor as the others. The reply array described above is stored as is, and the
        ''' call state goes to the base class.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for ping.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class pingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal am As System.Exception, ByVal an As Boolean, ByVal [as] As Object)
            MyBase.New(am, an, [as])
            Me.results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A failed ping surfaces as an exception from this Get, not as a Nothing result.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
