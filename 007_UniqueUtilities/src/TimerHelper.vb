''' <summary>
''' Converts time spans to seconds or milliseconds in Int64, each larger unit reusing the smaller
''' conversion: HoursToMilliseconds(2) is 120 minutes, 7200 seconds, 7,200,000 milliseconds.
''' </summary>
Public Class TimerHelper
    Public Shared Function SecondsToMilliseconds(ByVal seconds As Int64) As Int64
        Return (seconds * 1000)
    End Function
    Public Shared Function MinutesToMilliseconds(ByVal minutes As Int64) As Int64
        Return SecondsToMilliseconds((minutes * 60))
    End Function
    Public Shared Function HoursToMilliseconds(ByVal hours As Int64) As Int64
        Return MinutesToMilliseconds((hours * 60))
    End Function
    Public Shared Function MinutesToSeconds(ByVal minutes As Int64) As Int64
        Return (minutes * 60)
    End Function
    Public Shared Function HoursToSeconds(ByVal hours As Int64) As Int64
        Return MinutesToSeconds((hours * 60))
    End Function

End Class
