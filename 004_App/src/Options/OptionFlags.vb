Imports App
Namespace Global.Options
''' <summary>
''' Holds four independent boolean options, each False until it is set.
''' </summary>
Public Class OptionFlags
    Public FlagOne As Boolean = False
    Public FlagTwo As Boolean = False
    Public FlagThree As Boolean = False
    Public FlagFour As Boolean = False
End Class
End Namespace
