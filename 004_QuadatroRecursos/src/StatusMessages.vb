Imports NORRARA

''' <summary>
''' Maps a provider kind to its description text.
''' </summary>
<Security.SecuritySafeCritical()> Public NotInheritable Class StatusMessages

#Region "Métodos Públicos"

    ''' <summary>
    ''' Every listed kind has its own resource text. Any kind not listed, including a number outside
    ''' the enum, returns the shared default text.
    ''' </summary>
    Public Shared Function DescribeStatus(ByVal kind As EntryKind) As String

        ' Turns an EntryKind into text by picking one integer key per case and passing it to
        ' StringResources.GetCachedString, so the wording itself lives outside this class. A new
        ' kind needs its own Case and key here, or it falls through to the default.
        Select Case kind

            ' Select Case takes the first Case whose value matches, so the order of these Cases
            ' matters only if two enum names share one underlying value.
            Case EntryKind.Atende_Homol
                Return StringResources.GetCachedString(1276602031)

            Case EntryKind.Atende_NFe
                Return StringResources.GetCachedString(1276602043)

            Case EntryKind.AMD
                Return StringResources.GetCachedString(1276601996)

            Case EntryKind.EQUIPLANO
                Return StringResources.GetCachedString(1276602085)

            Case EntryKind.GovBR
                Return StringResources.GetCachedString(1276602106)

            Case EntryKind.Fiorilli
                Return StringResources.GetCachedString(1276602063)

            Case EntryKind.BHISS
                Return StringResources.GetCachedString(1276601888)

            Case EntryKind.Nota_Control
                Return StringResources.GetCachedString(1276601913)

            Case EntryKind.Nota_Control_Vit
                Return StringResources.GetCachedString(1276601877)

            Case EntryKind.fiscal_fortaleza
                Return StringResources.GetCachedString(1276601976)

            Case EntryKind.ISSINTERNET
                Return StringResources.GetCachedString(1276601935)

            Case EntryKind.GoiKank
                Return StringResources.GetCachedString(1276602275)

            Case EntryKind.InBHA
                Return StringResources.GetCachedString(1276532149)

            Case EntryKind.eGoverne_Web
                Return StringResources.GetCachedString(1276602298)

            ' This branch also catches enum members added later without a Case of their own. They
            ' get the default text silently rather than raising an error.
            Case Else
                Return StringResources.GetCachedString(1276888350)
        End Select

    End Function

#End Region

End Class
