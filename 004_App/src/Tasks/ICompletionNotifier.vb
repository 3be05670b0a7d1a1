' Lets ProgressPage report that its worker thread has finished.
Namespace Tasks
Friend Interface ICompletionNotifier
    Sub NotifyCompleted()
End Interface
End Namespace
