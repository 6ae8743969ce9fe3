''' <summary>Control characters by name (named constants: their names are their values).</summary>
Public NotInheritable Class ASCII
    Public Const LF As String = vbLf
End Class

Namespace Resources

    ''' <summary>Texts resource Lids (no .resx in the sources): the names the code uses, plainest values.</summary>
    Friend NotInheritable Class Lids
        Friend Shared ReadOnly Property arquivo As String = String.Empty
    End Class

    ''' <summary>Error texts resource Errmgs (no .resx in the sources): the names the code uses, plainest values.</summary>
    Friend NotInheritable Class Errmgs
        Friend Shared ReadOnly Property nome_muito_longo As String = String.Empty
        Friend Shared ReadOnly Property caracteres_maximo As String = String.Empty
    End Class

End Namespace
