' Three enumerations classify fiscal documents. TiposNFe and TiposDocsXMLNFe count up from zero,
' while TiposDFe uses explicit values that are not consecutive. A cast from an unlisted integer
' gives an unnamed member, and an unset variable reads modOutro.
Namespace Quadatro.Recursos.Faturamento.NFE.Util

    <Security.SecuritySafeCritical()> _
    Public Enum TiposNFe
        Normal = 0
        NFe = 1
        NFSe = 2
        NFCe = 3
        Outros = 4
    End Enum

    <Security.SecuritySafeCritical()> _
    Public Enum TiposDocsXMLNFe
        DocDesconhecido = 0
        DocNFe = 1
        DocNFeCanc = 2
        DocCCe = 3
        DocCTe = 4
        DocNFSe = 5
        DocNFCe = 6
        DocNFCeCanc = 7
    End Enum

    <Security.SecuritySafeCritical()> _
    Public Enum TiposDFe
        modOutro = 0
        modNFe = 55
        modCTe = 57
        modMDFe = 58
        modCFe = 59
        modNFCe = 65
        modNFSe = 98
    End Enum

End Namespace
