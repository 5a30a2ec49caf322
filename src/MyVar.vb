''' <summary>
''' Module members are shared, so every form reads and writes one copy.
''' Shared state. The conversion routines hand results through these fields rather than return
''' values.
''' </summary>
Module MyVar
    ' Default global variables holding a value if none entered.
    Public GregYear As Integer = 2002
    Public GregMonth As Integer = 07
    Public GregDay As Integer = 19

    Public HijriYear As Integer = 1423
    Public HijriMonth As Integer = 04
    Public HijriDay As Integer = 28

    Public JulianDay As Long ' The days since 1 Jan 4713 BCE
    Public JulianGregCorrectedReformation As Long = 2299160 ' save correct reformation date
    Public Del As Boolean = 0 ' Delete call from text for updates to other field

    ''' <summary>
    ''' Starts True so the writes during form load do not convert.
    ''' </summary>
    Public DoNothing As Boolean = True ' Interrupter for infinite loop from calendar updates
    Public GrVal As String = "P" ' "N" once the year box held a negative number
    Public HiVal As String = "P" ' "N" once the year box held a negative number
    ''' <summary>
    ''' "toH" or "toG", set by the last focused box.
    ''' </summary>
    Public ConWtoW As String
End Module
