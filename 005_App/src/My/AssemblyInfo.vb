' The tests (tests/vb) reach the dialogs' controls and the results list's rows, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("SPListM.Tests.VB")>
