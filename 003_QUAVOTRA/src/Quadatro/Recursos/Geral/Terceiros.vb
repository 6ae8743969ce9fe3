' Declares the TiposAtividades enumeration inside a non-inheritable class. Values count up from
' TipoIndustria = 0, so TipoConsumidorFinal is 3.
Imports System.Security.Permissions

Namespace Quadatro.Recursos.Geral

#Region " Namespace: Terceiros "

    <Security.SecuritySafeCritical()> _
    Public NotInheritable Class Terceiros

#Region " Enumeradores "

        Public Enum TiposAtividades
            TipoIndustria = 0
            TipoComercio
            TipoServicos
            TipoConsumidorFinal
        End Enum

#End Region

    End Class

#End Region

End Namespace
