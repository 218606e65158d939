' The tests (004_MC/tests/MC.Tests.vbproj) call the program's module members, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("MC.Tests")>
