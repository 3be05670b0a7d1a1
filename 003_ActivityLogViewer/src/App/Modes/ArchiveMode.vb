' Declares ArchiveMode, with None, Single and Multiple as 0, 1 and 2.
Namespace App.Modes

    Public Enum ArchiveMode As Integer
        None = 0
        [Single] = 1
        Multiple = 2
    End Enum

End Namespace
