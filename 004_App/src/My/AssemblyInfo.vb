' The tests (tests/vb) drive the wizard's pages and the cleanup, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("SPListM.Tests.VB")>
