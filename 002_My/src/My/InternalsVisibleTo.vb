' Os testes (tests/My002.Tests) usam os módulos Friend do programa (SyncEntry, My.Settings).
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("My002.Tests")>
