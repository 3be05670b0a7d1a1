' The tests (tests/vb) reach the wizard's pages and dialogs, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("SPListM.Tests.VB")>
