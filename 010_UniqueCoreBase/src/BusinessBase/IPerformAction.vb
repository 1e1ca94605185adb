Imports Unique.CoreBase.Security
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.CoreBase.ActionBase


Namespace BusinessBase
''' <summary>
''' Used as a hook through which various state machines can execute actions
''' </summary>
Public Interface IPerformAction

    ''' <summary>
    ''' Each action runs against the model state, the user's privileges and the memory group, and is
    ''' keyed by ActionKey.
    ''' </summary>
    Sub PerformAction(ByVal p_modelState As ModelState, ByVal p_privileges As UserPrivilege, ByVal p_memory As IMemoryGroup)

    ReadOnly Property ActionKey As String

End Interface

End Namespace
