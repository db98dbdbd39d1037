''' <summary>
''' Carries the outcome of one Game Boost start or stop: a success flag, a message for the user and
''' counts of what was applied.
''' </summary>
Public Class GameBoostResult

    Public Property Success As Boolean = False
    Public Property Message As String = ""
    Public Property MemoryReleasedText As String = "0 MB"
    Public Property ProcessesOptimised As Integer = 0
    Public Property BackgroundPrioritiesLowered As Integer = 0
    Public Property ActionsApplied As Integer = 0

End Class
