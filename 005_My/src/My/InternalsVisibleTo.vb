' Os testes (tests/My005.Tests) usam os tipos Friend do programa (formulários, configurações).
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("My005.Tests")>
