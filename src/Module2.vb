''' <summary>
''' Holds three values shared across the program, none set or read here.
''' </summary>
Module Module2
    Public ExpandForm As Boolean
    Public MeHeightBeforeExpand As Integer

    Public WasJustOpened As Boolean

End Module
