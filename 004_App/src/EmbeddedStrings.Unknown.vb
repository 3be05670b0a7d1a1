''' <summary>
''' The accessors of this table that the first commit calls but doesn't hold. Their names give
''' no offset or length in the blob, so which text each one reads is not known here: each
''' returns Nothing.
''' </summary>
Partial Friend NotInheritable Class EmbeddedStrings
    ''' <summary>
    ''' Since the result is Nothing rather than text, AlreadyRunningMessage() &amp; " more" yields
    ''' just " more" under VB concatenation, because &amp; treats Nothing as adding no characters,
    ''' while calling an instance member such as Length or Trim on the result throws
    ''' NullReferenceException.
    ''' </summary>
    Friend Shared Function AlreadyRunningMessage() As String
        Return Nothing
    End Function
    Friend Shared Function BackActionText() As String
        Return Nothing
    End Function
    Friend Shared Function CleanerRunningMessage() As String
        Return Nothing
    End Function
    Friend Shared Function CleanerRunningTitle() As String
        Return Nothing
    End Function
    Friend Shared Function CleanupLogo1Name() As String
        Return Nothing
    End Function
    Friend Shared Function CleanupLogoName() As String
        Return Nothing
    End Function
    ''' <summary>
    ''' Len(CloseConfirmMessage()) returns 0 for Nothing, so a length test cannot tell this result
    ''' apart from real empty text; only CloseConfirmMessage() Is Nothing, which is True here,
    ''' separates the two cases.
    ''' </summary>
    Friend Shared Function CloseConfirmMessage() As String
        Return Nothing
    End Function
    Friend Shared Function CloseConfirmTitle() As String
        Return Nothing
    End Function
    Friend Shared Function CompletionErrorMessage() As String
        Return Nothing
    End Function
    Friend Shared Function CompletionLogSource() As String
        Return Nothing
    End Function
    Friend Shared Function DataStoreErrorPrefix() As String
        Return Nothing
    End Function
    Friend Shared Function DialogTitle() As String
        Return Nothing
    End Function
    Friend Shared Function ExecuteErrorMessage() As String
        Return Nothing
    End Function
    ''' <summary>
    ''' String.Concat and String.Format accept Nothing in place of a string argument and insert no
    ''' characters for it, so FallbackProgram and FallbackArguments can be joined into one line of
    ''' text without throwing.
    ''' </summary>
    Friend Shared Function FallbackArguments() As String
        Return Nothing
    End Function
    Friend Shared Function FallbackProgram() As String
        Return Nothing
    End Function
    Friend Shared Function FinishActionText() As String
        Return Nothing
    End Function
    Friend Shared Function FinishErrorMessage() As String
        Return Nothing
    End Function
    Friend Shared Function FirstProcessName() As String
        Return Nothing
    End Function
    Friend Shared Function FolderPageName() As String
        Return Nothing
    End Function
    Friend Shared Function GatewaySignalName() As String
        Return Nothing
    End Function
    Friend Shared Function LoadErrorMessage() As String
        Return Nothing
    End Function
    Friend Shared Function LogSource() As String
        Return Nothing
    End Function
    Friend Shared Function NavigatorLogSource() As String
        Return Nothing
    End Function
    Friend Shared Function NextActionText() As String
        Return Nothing
    End Function
    Friend Shared Function OptionsPageName() As String
        Return Nothing
    End Function
    Friend Shared Function PostExitArguments() As String
        Return Nothing
    End Function
    Friend Shared Function PostExitFailurePrefix() As String
        Return Nothing
    End Function
    Friend Shared Function PostExitFailureSuffix() As String
        Return Nothing
    End Function
    Friend Shared Function PostExitProgram() As String
        Return Nothing
    End Function
    Friend Shared Function ProcessCheckFailed() As String
        Return Nothing
    End Function
    Friend Shared Function ProgressPageName() As String
        Return Nothing
    End Function
    ''' <summary>
    ''' If ResourceBaseName() is handed to the ResourceManager constructor as its base name, Nothing
    ''' makes that constructor throw ArgumentNullException before any lookup is tried.
    ''' </summary>
    Friend Shared Function ResourceBaseName() As String
        Return Nothing
    End Function
    Friend Shared Function SecondProcessName() As String
        Return Nothing
    End Function
    Friend Shared Function ThreadExceptionLogMessage() As String
        Return Nothing
    End Function
    ''' <summary>
    ''' With &amp; concatenation, ThreadExceptionPrefix() &amp; ex.Message gives ex.Message
    ''' unchanged, because the Nothing prefix contributes no characters; the same holds for
    ''' UnhandledExceptionPrefix.
    ''' </summary>
    Friend Shared Function ThreadExceptionPrefix() As String
        Return Nothing
    End Function
    Friend Shared Function UnhandledExceptionLogMessage() As String
        Return Nothing
    End Function
    Friend Shared Function UnhandledExceptionPrefix() As String
        Return Nothing
    End Function
    ''' <summary>
    ''' The accented Έ, Ή, Ί and Ό are different characters from the plain Ε, Η, Ι and Ο declared
    ''' below, so each pair names two separate accessors.
    ''' </summary>
    Friend Shared Function Έ() As String
        Return Nothing
    End Function
    Friend Shared Function Ή() As String
        Return Nothing
    End Function
    Friend Shared Function Ί() As String
        Return Nothing
    End Function
    Friend Shared Function Ό() As String
        Return Nothing
    End Function
    Friend Shared Function Ύ() As String
        Return Nothing
    End Function
    Friend Shared Function Ώ() As String
        Return Nothing
    End Function
    Friend Shared Function ΐ() As String
        Return Nothing
    End Function
    Friend Shared Function Α() As String
        Return Nothing
    End Function
    Friend Shared Function Β() As String
        Return Nothing
    End Function
    Friend Shared Function Γ() As String
        Return Nothing
    End Function
    Friend Shared Function Δ() As String
        Return Nothing
    End Function
    ''' <summary>
    ''' VB compares identifiers without regard to case, so adding a member whose name differs from
    ''' one of these Greek names only in letter case, such as lowercase ε beside Ε, would clash at
    ''' compile time.
    ''' </summary>
    Friend Shared Function Ε() As String
        Return Nothing
    End Function
    Friend Shared Function Ζ() As String
        Return Nothing
    End Function
    Friend Shared Function Η() As String
        Return Nothing
    End Function
    Friend Shared Function Θ() As String
        Return Nothing
    End Function
    Friend Shared Function Ι() As String
        Return Nothing
    End Function
    Friend Shared Function Κ() As String
        Return Nothing
    End Function
    Friend Shared Function Λ() As String
        Return Nothing
    End Function
    Friend Shared Function Μ() As String
        Return Nothing
    End Function
    Friend Shared Function Ξ() As String
        Return Nothing
    End Function
    Friend Shared Function Ο() As String
        Return Nothing
    End Function
    Friend Shared Function Π() As String
        Return Nothing
    End Function
    Friend Shared Function Ρ() As String
        ' Ρ is the last accessor in the table; like the others, any caller that needs text from it
        ' must check Ρ() Is Nothing, since the result carries no characters.
        Return Nothing
    End Function
End Class
