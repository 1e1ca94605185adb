Namespace Search

    ''' <summary>
    ''' The model-state keys under which the portal's call and charge lists (018 PortalCallsByCallType) take their search values. Each key is the member's own name.
    ''' </summary>
    Public NotInheritable Class PortalCallsByCallType
        Public Const SearchById As String = "SearchById"
    End Class

    Public NotInheritable Class PortalCallTypesForManager
        Public Const SubscriberGuid As String = "SubscriberGuid"
        Public Const BacGUID As String = "BacGUID"
        Public Const FromDate As String = "FromDate"
        Public Const ToDate As String = "ToDate"
    End Class

End Namespace
