' Registers an action class's standard action keys in its action Hashtable, each with the rights
' AllUsers, SMUser and SMAdmin. Every key passes through AddBasic.AddActionToHashTable, which
' skips an empty key and throws on a repeated one, so the order of registration matters. The
' extension module only forwards to AddBasic and AddAssoc.
Imports System.Runtime.CompilerServices

Namespace ActionBase
Partial Public Class AddBasic
    ''' <summary>
    ''' For an action class that lists its basic keys (InsertKey, SelectKey, DeleteKey, ListKey, UpdateKey,
    ''' InsertBeginKey) as public properties without implementing IActionBasic: the keys are read by name.
    ''' </summary>
    Public Shared Sub AddBasicActionsToHashTable(ByVal hstActions As Hashtable, ByVal actionClass As Object, ByVal includeSubActions As Boolean)
        If TypeOf actionClass Is IActionBasic Then
            ' The DirectCast makes overload resolution pick the IActionBasic overload; passing
            ' actionClass uncast would bind back to this Object overload and recurse without end.
            AddBasicActionsToHashTable(hstActions, DirectCast(actionClass, IActionBasic), includeSubActions)
            Return
        End If
        ' These property reads are late bound: a class lacking one of the named properties throws
        ' MissingMemberException at that read, and keys registered before it stay in the table.
        AddActionToHashTable(hstActions, actionClass.InsertKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        AddActionToHashTable(hstActions, actionClass.SelectKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        AddActionToHashTable(hstActions, actionClass.DeleteKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        AddActionToHashTable(hstActions, actionClass.ListKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        AddActionToHashTable(hstActions, actionClass.UpdateKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        ' InsertBeginKey is read only when sub-actions are asked for, so a class without that
        ' property still works when includeSubActions is False.
        If includeSubActions = True Then
            AddActionToHashTable(hstActions, actionClass.InsertBeginKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        End If
    End Sub
End Class

''' <summary>
''' AddBasic's and AddAssoc's registrations written as methods of the action table: hstActions.AddActionToHashTable(key, ...).
''' </summary>
Public Module ActionHashtableExtensions
    <Extension()>
    Public Sub AddActionToHashTable(ByVal hstActions As Hashtable, ByVal actionKey As String, ByVal ParamArray executionOptions() As Execute)
        ' Qualified with AddBasic so the call reaches the shared method rather than this extension
        ' of the same name.
        AddBasic.AddActionToHashTable(hstActions, actionKey, executionOptions)
    End Sub

    <Extension()>
    Public Sub AddBasicActionsToHashTable(ByVal hstActions As Hashtable, ByVal basicActions As IActionBasic, ByVal includeSubActions As Boolean)
        AddBasic.AddBasicActionsToHashTable(hstActions, basicActions, includeSubActions)
    End Sub

    <Extension()>
    Public Sub AddBasicActionsToHashTable(ByVal hstActions As Hashtable, ByVal actionClass As Object, ByVal includeSubActions As Boolean)
        AddBasic.AddBasicActionsToHashTable(hstActions, actionClass, includeSubActions)
    End Sub

    <Extension()>
    Public Sub AddOrganizationAssocActionsToHashTable(ByVal hstActions As Hashtable, ByVal organizationAssocActions As Global.Unique.CAIRS.Common.Actions.IActionOrganizationAssociation)
        AddAssoc.AddOrganizationAssocActionsToHashTable(hstActions, organizationAssocActions)
    End Sub

    <Extension()>
    Public Sub AddSiteAssocActionsToHashTable(ByVal hstActions As Hashtable, ByVal siteAssocActions As Global.Unique.CAIRS.Common.Actions.IActionSiteAssociation)
        AddAssoc.AddSiteAssocActionsToHashTable(hstActions, siteAssocActions)
    End Sub
End Module

''' <summary>
''' Registers select and update for each kind of association, all with the standard rights
''' AllUsers, SMUser, SMAdmin (the copy below Unique of Unique.CAIRS.Common.Actions.AddAssoc).
''' </summary>
Public Class AddAssoc
    Public Shared Sub AddOrganizationAssocActionsToHashTable(ByVal hstActions As Hashtable, ByVal organizationAssocActions As Global.Unique.CAIRS.Common.Actions.IActionOrganizationAssociation)
        ' Select is added before update; if both properties return the same key, the update's Add
        ' throws and the select entry stays registered.
        AddBasic.AddActionToHashTable(hstActions, organizationAssocActions.SelectOrganizationAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        AddBasic.AddActionToHashTable(hstActions, organizationAssocActions.UpdateOrganizationAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
    End Sub

    ''' <summary>
    ''' Site associations follow the same order and rules as organization associations above.
    ''' </summary>
    Public Shared Sub AddSiteAssocActionsToHashTable(ByVal hstActions As Hashtable, ByVal siteAssocActions As Global.Unique.CAIRS.Common.Actions.IActionSiteAssociation)
        AddBasic.AddActionToHashTable(hstActions, siteAssocActions.SelectSiteAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        AddBasic.AddActionToHashTable(hstActions, siteAssocActions.UpdateSiteAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
    End Sub
End Class
End Namespace
