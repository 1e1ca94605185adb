' Collects named, cumulative timings: each key owns a Stopwatch plus an entry count and the times
' it was first and last touched. Callers pair StartTimer and StopTimer around the code being
' measured, as often as they like per key, GetResults turns the totals into text lines, and
' ResetAll discards everything.
Imports System.Linq

Public Class PerformanceWatch
    Private Class WatchData
        Public Watch As New Stopwatch()
        Public EntryCount As Long
        Public FirstEntry As DateTime
        Public LastEntry As DateTime
    End Class
    Private m_dictTimers As New Dictionary(Of String, WatchData)

    ''' <summary>
    ''' Creates the entry on first use of a key and stamps FirstEntry; every start or stop then
    ''' moves LastEntry, so LastEntry records the latest call of either kind.
    ''' </summary>
    Private Function GetTimer(keyName As String) As WatchData
        Dim watchDat As WatchData = Nothing
        m_dictTimers.TryGetValue(keyName, watchDat)
        If watchDat Is Nothing Then
            watchDat = New WatchData()
            m_dictTimers(keyName) = watchDat
            watchDat.FirstEntry = DateTime.Now
        End If
        watchDat.LastEntry = DateTime.Now
        Return watchDat
    End Function

    Public Sub StartTimer(keyName As String)
        Dim watchDat As WatchData = GetTimer(keyName)
        ' Stopwatch.Start resumes without clearing, so time adds up across calls: three start/stop
        ' pairs of 2 s each report 6 s with an entry count of 3.
        watchDat.EntryCount += 1
        watchDat.Watch.Start()
    End Sub

    Public Sub StopTimer(keyName As String)
        Dim watchDat As WatchData = GetTimer(keyName)
        watchDat.Watch.Stop()
    End Sub

    ''' <summary>
    ''' A null or empty watchKey reports every timer; a timer still running is reported as invalid
    ''' because its elapsed time is not final.
    ''' </summary>
    Public Function GetResults(Optional watchKey As String = Nothing) As List(Of String)
        Dim retval As New List(Of String)
        If m_dictTimers.Any Then
            Dim enumTimers As Dictionary(Of String, WatchData).Enumerator = m_dictTimers.GetEnumerator()
            While enumTimers.MoveNext()
                Dim kvp As KeyValuePair(Of String, WatchData) = enumTimers.Current
                If Not String.IsNullOrEmpty(watchKey) AndAlso kvp.Key <> watchKey Then
                    Continue While
                End If
                Dim entryData As String = " (Entry count = " & kvp.Value.EntryCount.ToString & ", First Entry = " & kvp.Value.FirstEntry.ToShortTimeString & ", , Last Entry = " & kvp.Value.LastEntry.ToShortTimeString & ")"
                If kvp.Value.Watch.IsRunning Then
                    retval.Add("Invalid Performance Metric:  " & kvp.Key & " (performance monitor is still running.)" & entryData)
                Else
                    Dim spanThing As TimeSpan = kvp.Value.Watch.Elapsed
                    retval.Add("Performance Metrics:  " & kvp.Key & " - " & spanThing.ToString & entryData)
                End If
            End While
        End If
        Return retval
    End Function

    Public Sub ResetAll()
        m_dictTimers = New Dictionary(Of String, WatchData)
    End Sub

End Class
