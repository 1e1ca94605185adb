Namespace Helpers.Admin

    ''' <summary>
    ''' Look-ups about the state of the user activity logging.
    ''' </summary>
    Public NotInheritable Class Logger

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The notification of a repeated logging failure, kept in the process-wide cache under
        ''' StateItems.Admin.LogFailureNotification; Nothing while no failure is recorded there.
        ''' </summary>
        Public Shared Function GetFailureNotificationFromCache() As LogFailureNotification
            Dim memory As Utilities.BaseClass.IMemoryGroup = CoreBase.Root.CoreManager.Value.Memory
            If memory Is Nothing OrElse memory.Cache Is Nothing Then Return Nothing
            Dim value As Object = Nothing
            If Not memory.Cache.TryGetValue(StateItems.Admin.LogFailureNotification, value) Then Return Nothing
            Return TryCast(value, LogFailureNotification)
        End Function

    End Class

End Namespace
