''' <summary>
''' The call show options of a billing run that are not kinds of imported call (018 BillingRun lists
''' imported calls by BillingPeriodAggregate.BillingActionType or by these): disconnected calls and
''' the summary of all. Their values follow the action types' (0 to 8).
''' </summary>
Public Enum CostType As Byte
    Disconnect = 9
    Summary = 10
End Enum
