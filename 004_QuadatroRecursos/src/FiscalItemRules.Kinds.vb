Partial Module FiscalItemRules

    ' Kinds this module's functions take and return (callers name them FiscalItemRules.X).

    ''' <summary>Tax situation codes (CST); each member's value is the code its name gives.</summary>
    Public Enum StatusCode
        [Cst00] = 0
        [Cst01] = 1
        [Cst02] = 2
        [Cst03] = 3
        [Cst04] = 4
        [Cst05] = 5
        [Cst06] = 6
        [Cst07] = 7
        [Cst08] = 8
        [Cst09] = 9
        [Cst49] = 49
        [Cst50] = 50
        [Cst51] = 51
        [Cst52] = 52
        [Cst53] = 53
        [Cst54] = 54
        [Cst55] = 55
        [Cst56] = 56
        [Cst60] = 60
        [Cst61] = 61
        [Cst62] = 62
        [Cst63] = 63
        [Cst64] = 64
        [Cst65] = 65
        [Cst66] = 66
        [Cst67] = 67
        [Cst70] = 70
        [Cst71] = 71
        [Cst72] = 72
        [Cst73] = 73
        [Cst74] = 74
        [Cst75] = 75
        [Cst98] = 98
    End Enum

    ''' <summary>Tax situation codes (CST); each member's value is the code its name gives.</summary>
    Public Enum SecondaryStatusCode
        [Cst00] = 0
        [Cst01] = 1
        [Cst02] = 2
        [Cst03] = 3
        [Cst04] = 4
        [Cst05] = 5
        [Cst06] = 6
        [Cst07] = 7
        [Cst08] = 8
        [Cst09] = 9
        [Cst49] = 49
        [Cst50] = 50
        [Cst51] = 51
        [Cst52] = 52
        [Cst53] = 53
        [Cst54] = 54
        [Cst55] = 55
        [Cst56] = 56
        [Cst60] = 60
        [Cst61] = 61
        [Cst62] = 62
        [Cst63] = 63
        [Cst64] = 64
        [Cst65] = 65
        [Cst66] = 66
        [Cst67] = 67
        [Cst70] = 70
        [Cst71] = 71
        [Cst72] = 72
        [Cst73] = 73
        [Cst74] = 74
        [Cst75] = 75
        [Cst98] = 98
    End Enum

    ''' <summary>Kind of an item / company activity (LookupKind reads it as a number from the database).</summary>
    Public Enum ItemKind
        [None] = 0
        [Comercial] = 1
        [Industrial] = 2
        [Servicos] = 3
        [Misto] = 4
        [Especial] = 5
    End Enum

End Module
