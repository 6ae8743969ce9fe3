Partial Public NotInheritable Class EnderecoService

    ''' <summary>
    ''' ReportQueryForm (group 6) reads a text for the code "1.2.6" under this name; no file shows
    ''' what it reads, so it fails when used (the screen reaches it only through a form that is not
    ''' known either, AppHost.FormHost.vns).
    ''' </summary>
    Public Function sjt(ByVal code As String) As String
        Throw New NotSupportedException("EnderecoService.sjt: what this name reads is not known")
    End Function

End Class
