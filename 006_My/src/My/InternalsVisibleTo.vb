' The test project (tests/My006.Tests) drives the program's own modules and forms.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("My006.Tests")>
