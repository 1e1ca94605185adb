Namespace WorkOrders
    ''' <summary>
    ''' Look-ups the work order activity logging needs.
    ''' </summary>
    Public NotInheritable Class Logger

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The GUID of the action key's definition (ActionKeyDefinition row); Guid.Empty when the
        ''' key has none.
        ''' </summary>
        Public Shared Function GetActionGUID(actionKey As String) As Guid
            Using query As New Unique.Framework.Logging.Data.DAOGetActionKey()
                Dim definition = query.GetActionGuid(actionKey)
                If definition Is Nothing Then Return Guid.Empty
                Return definition.GUID
            End Using
        End Function

    End Class
End Namespace
