' The tests (tests/vb) drive the runner's module and progress window, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("SPListM.Tests.VB")>
