' Two enumerations; each PeriodosLetivos member's value is its count, one to four.
Namespace Escola
Public Enum PeriodosLetivos
    UmPeriodo = 1
    DoisPeriodos = 2
    TresPeriodos = 3
    QuatroPeriodos = 4
End Enum

''' <summary>
''' Zero-based, so an unassigned ModosAvaliacao variable defaults to Nota.
''' </summary>
Public Enum ModosAvaliacao
    Nota = 0
    Mencao = 1
    Parecer = 2
End Enum
End Namespace
