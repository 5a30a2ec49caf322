''' <summary>
''' Module members are shared, so every form reads and writes one copy.
''' </summary>
Module MyVar
    Public GregYear As Integer
    Public GregMonth As Integer
    Public GregDay As Integer
    Public HijriYear As Integer
    Public HijriMonth As Integer
    Public HijriDay As Integer
    Public JulianDay As Long
    Public DoNothing As Boolean = True
    Public ConWtoW As String = "Not"
    Public HiVal As String = "P"
    Public GrVal As String = "P"
End Module
