' Declares two callback signatures whose ByRef parameters let a handler rewrite the caller's
' values in place.
Option Explicit On

Partial Public NotInheritable Class BankSlipRenderer

#Region " MUTATOR HOOKS "

    ''' <summary>
    ''' The invoker sees any change the handler makes to these six arguments.
    ''' </summary>
    Public Delegate Sub RecordUpdateHandler(
        ByRef xID As Integer,
        ByRef xDCType As String,
        ByRef xDCTxt As String,
        ByRef xDCIdx As Integer,
        ByRef xCllTxt As String,
        ByRef xDCHdr As DocumentKind _
    )

    ''' <summary>
    ''' Same in-place contract, for four strings only.
    ''' </summary>
    Public Delegate Sub TextTransformHandler(
        ByRef xDCType As String,
        ByRef xDCWht As String,
        ByRef xDCBlk As String,
        ByRef xDesignator As String _
    )

#End Region

End Class
