' The tests (tests/vb) drive the task manager's windows, whose controls are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("SPListM.Tests.VB")>
