''' <summary>
''' Holds fixed key strings in one class and, in the other, turns a count of seconds into text such
''' as "2 days 3 hours 5 seconds". The constructor splits the count through three private helpers
''' that share m_numOfRemainderSeconds, so they must run in order: days first sets the remainder,
''' hours reduces it, and minutes leaves the final seconds in m_numOfSeconds. Each non-zero part is
''' then appended with singular or plural wording, and TimeAsString trims the result.
''' </summary>
Public Class DbFieldBackwardCompatibility

    Public Const CaseSensitive As String = "CaseSensitive"
    Public Const KeyFormula As String = "Formula"
    Public Const KeyFormulaIsPersisted As String = "FormulaIsPersisted"

End Class

Public Class DateDiffInSecondsToString
    Private m_numOfLongSecs As Long
    Private m_numOfDays As Integer
    Private m_numOfHours As Integer
    Private m_numOfMintues As Integer
    Private m_numOfSeconds As Integer
    Private m_numOfRemainderSeconds As Integer

    Private Const DayFactor As Integer = 86400
    Private Const HourFactor As Integer = 3600
    Private Const MinuteFactor As Integer = 60

    Private m_timeAsString As String

    ''' <summary>
    ''' Example: 90061 gives 1 day (86400), remainder 3661 gives 1 hour, and 61 gives 1 minute and 1
    ''' second, so TimeAsString is "1 day 1 hour 1 minute 1 second".
    ''' </summary>
    Public Sub New(ByVal NumberOfLongSeconds As Long)
        m_numOfLongSecs = NumberOfLongSeconds

        m_numOfDays = GetNumberOfDays()
        m_numOfHours = GetNumberOfHours()
        m_numOfMintues = GetNumberOfMinutes()

        ' The day text is assigned rather than appended because it comes first. Later parts start
        ' with a space, which the property's Trim removes when days are zero.
        If NumberOfDays <> 0 Then
            If NumberOfDays = 1 Then
                m_timeAsString = "1 day"
            Else
                m_timeAsString = NumberOfDays.ToString + " days"
            End If

        End If

        If NumberOfHours <> 0 Then
            If NumberOfHours = 1 Then
                m_timeAsString &= " 1 hour"
            Else
                m_timeAsString &= " " + NumberOfHours.ToString + " hours"
            End If

        End If

        If NumberOfMinutes <> 0 Then
            If NumberOfMinutes = 1 Then
                m_timeAsString &= " 1 minute"
            Else
                m_timeAsString &= " " + NumberOfMinutes.ToString + " minutes"
            End If

        End If

        If NumberOfSeconds <> 0 Then
            If NumberOfSeconds = 1 Then
                m_timeAsString &= " 1 second"
            Else
                m_timeAsString &= " " + NumberOfSeconds.ToString + " seconds"
            End If
        End If


    End Sub

    Public ReadOnly Property NumberOfDays() As Integer
        Get
            Return m_numOfDays
        End Get
    End Property

    Public ReadOnly Property NumberOfHours() As Integer
        Get
            Return m_numOfHours
        End Get
    End Property

    Public ReadOnly Property NumberOfMinutes() As Integer
        Get
            Return m_numOfMintues
        End Get
    End Property

    Public ReadOnly Property NumberOfSeconds() As Integer
        Get
            Return m_numOfSeconds
        End Get
    End Property

    Public ReadOnly Property TimeAsString As String
        Get
            ' An input of 0 leaves every part zero, so nothing was appended and Nothing is
            ' returned instead of an empty string.
            If m_timeAsString Is Nothing Then
                Return Nothing
            Else
                Return m_timeAsString.Trim()
            End If

        End Get
    End Property

    Private Function GetNumberOfDays() As Integer
        Dim NumOfDays As Integer

        ' CInt throws OverflowException when the day count exceeds the Integer range. A negative
        ' input gives negative parts because \ and Mod keep the sign of the dividend.
        NumOfDays = CInt(m_numOfLongSecs \ (DayFactor))  'Whole number of days
        m_numOfRemainderSeconds = CInt(m_numOfLongSecs Mod DayFactor)  'Remaing seconds

        Return NumOfDays

    End Function

    Private Function GetNumberOfHours() As Integer
        Dim NumOfHours As Integer

        NumOfHours = m_numOfRemainderSeconds \ (HourFactor) 'Whole number of hours
        m_numOfRemainderSeconds = m_numOfRemainderSeconds Mod HourFactor 'Remaing seconds

        Return NumOfHours

    End Function

    Private Function GetNumberOfMinutes() As Integer
        Dim NumOfMinutes As Integer

        NumOfMinutes = m_numOfRemainderSeconds \ (MinuteFactor) 'Whole number of minutes
        m_numOfSeconds = m_numOfRemainderSeconds Mod MinuteFactor 'Remaing seconds

        Return NumOfMinutes

    End Function

End Class
