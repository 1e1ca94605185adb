' Tracks a recurring logging failure: the latest exception, when it last occurred, how many times
' it has occurred, and whether it has since reached the Windows event log, the database, or
' either.
Imports Unique.Utilities

Namespace Helpers.Admin

    <Serializable()>
    Public Class LogFailureNotification

        Public Sub New(ByVal ex As Exception)

            ' Delegating to Update makes construction the first occurrence, so Count starts at 1
            ' rather than 0.
            Me.Update(ex)

        End Sub

        Public Sub Update(ByVal ex As Exception)
            Me.Exception = ex
            Me.LastOccurrance = Now
            Me.Count += 1
        End Sub

        Public Property Exception As Exception
        Public Property Count As Long
        Public Property IsLoggedToWindowsServerEventLog As Boolean
        Public Property IsLoggedToDatabase As Boolean
        Public ReadOnly Property IsLogged As Boolean
            Get
                Return Me.IsLoggedToDatabase OrElse Me.IsLoggedToWindowsServerEventLog
            End Get
        End Property
        Public Property LogDate As DateTime
        Public Property LastOccurrance As DateTime



    End Class

End Namespace
