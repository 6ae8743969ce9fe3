' The test project reaches the program's Friend parts (AppSession, AppHost, My.Settings).
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Quadatro.Tests")>
