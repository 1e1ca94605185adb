' Names the permission keys for phone set management and builds them into a Hashtable for the
' action framework. The six IActionBasic properties return the basic constants. GetAllActions
' passes Me to AddBasicActionsToHashTable for those, then, when sub actions are asked for, adds
' each extra key with the Default, Add and Update access kinds. ListSummaryKey points
' IActionSummaryList at the same summary constant that GetAllActions registers. Every key except
' SharedPortImportKey is ClassName followed by literal dot-separated text, so changing ClassName
' renames all of them together.
Imports Unique.CAIRS.Common
Namespace Global.Unique.CAIRS.Common.Actions
''' <summary>
''' Permission keys for phone set management. Besides the basic interfaces, it implements
''' IActionSummaryList, whose ListSummaryKey points at ListSummary.
''' </summary>
Public Class SetManagement
    Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic, IActionSummaryList

    ' ------------------------------------------------ '
    '                   Basic Constants                '
    ' ------------------------------------------------ '
    Public Const ClassName As String = "SetManagement"

    ''' <summary>
    ''' The basic keys are ClassName plus one upper-case operation, so Insert is
    ''' "SetManagement.INSERT". InsertBegin extends that text, which makes Insert a prefix of
    ''' InsertBegin and of every INSERT sub key below.
    ''' </summary>
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    ''' <summary>
    ''' ListSP is "SetManagement.LISTSP", a sibling of LIST rather than nested under it. It is
    ''' registered as an extra action, while ListKey still returns List.
    ''' </summary>
    Public Const ListSP As String = ClassName & ".LISTSP"
    ''' <summary>
    ''' Select is a Visual Basic keyword, so the declaration needs brackets, and unqualified uses
    ''' inside the class, as in SelectKey, need them too.
    ''' </summary>
    Public Const [Select] As String = ClassName & ".SELECT"

    ' ------------------------------------------------ '
    '                  Extra Constants                 '
    ' ------------------------------------------------ '
    Public Const SelectByTCOGuid As String = ClassName & ".SELECT.BYTCOGUID"
    ''' <summary>
    ''' Extra keys sit under a basic operation only in their text, as GetSetImage is
    ''' "SetManagement.SELECT.GETSETIMAGE". Each is its own Hashtable entry with its own line in
    ''' GetAllActions, and the operation part does not decide its access kinds, which are the same
    ''' three for all of them.
    ''' </summary>
    Public Const GetSetImage As String = ClassName & ".SELECT.GETSETIMAGE"
    Public Const ListAllButtons As String = ClassName & ".SELECT.LISTALLBUTTONS"
    ''' <summary>
    ''' The suffix "SetMain" is mixed case while its neighbours are upper case. For each part it
    ''' splits out, DeriveActionCaption proper-cases an all-upper part such as "ADDFEATBTN" to
    ''' "Addfeatbtn" but passes a mixed-case part to FormatVariableNameForDisplay, so the casing
    ''' here also changes the caption.
    ''' </summary>
    Public Const UpdateSetMainOnly As String = ClassName & ".UPDATE.SetMain"
    Public Const AddFeatureButton As String = ClassName & ".UPDATE.ADDFEATBTN"
    Public Const RemoveFeatureButton As String = ClassName & ".UPDATE.REMOVEFEATBTN"
    ''' <summary>
    ''' Deleting a button is filed under DELETE, so Delete ("SetManagement.DELETE") is a text prefix
    ''' of this key, though the two are separate entries.
    ''' </summary>
    Public Const DeleteTelephoneButton As String = ClassName & ".DELETE.BUTTON"
    ''' <summary>
    ''' These LIST keys mix an upper-case suffix (GETSCRIPTPARAMS) with mixed-case ones
    ''' (GetUnassignedSets and the rest); a Hashtable from GetAllActions matches each key by its
    ''' whole string, case included.
    ''' </summary>
    Public Const GetScriptParams As String = ClassName & ".LIST.GETSCRIPTPARAMS"
    Public Const GetSwitchFilteredDropDowns As String = ClassName & ".LIST.GetSwitchFilteredDropDowns"
    Public Const GetUnassignedSets As String = ClassName & ".LIST.GetUnassignedSets"
    Public Const GetAllSetsButAssignedToCurrentAccount As String = ClassName & ".LIST.GetAllSetsButAssignedToCurrentAccount"
    Public Const GetAssignedSetsByAccount As String = ClassName & ".LIST.GetAssignedSetsByAccount"
    ''' <summary>
    ''' Locking and unlocking are filed under SELECT, so they share the "SetManagement.SELECT."
    ''' prefix with the read keys.
    ''' </summary>
    Public Const LockSetRecord As String = ClassName & ".SELECT.LockSetRecord"
    Public Const UnlockSetRecord As String = ClassName & ".SELECT.UnlockSetRecord"
    ''' <summary>
    ''' The import keys nest as "SetManagement.INSERT.BEGIN.Import", "SetManagement.INSERT.Import"
    ''' and "SetManagement.INSERT.Import.SharedPort". Each is a separate entry and is registered on
    ''' its own.
    ''' </summary>
    Public Const InsertBeginImport As String = ClassName & ".INSERT.BEGIN.Import"
    ''' <summary>
    ''' InsertImport is a prefix of InsertImportSharedPort, while InsertBeginImport puts Import
    ''' after BEGIN, so it and InsertImport differ by the BEGIN part in the middle rather than at
    ''' the end.
    ''' </summary>
    Public Const InsertImport As String = ClassName & ".INSERT.Import"
    Public Const InsertImportSharedPort As String = ClassName & ".INSERT.Import.SharedPort"
    ''' <summary>
    ''' This value is not built from ClassName, so it does not follow the "SetManagement.OPERATION"
    ''' pattern of the action keys around it.
    ''' </summary>
    Public Const SharedPortImportKey As String = "SharedPortImportKey"
    ''' <summary>
    ''' SelectWorkOrder and the two GUID reads extend SELECT, while GetSiteFilteredDropDowns sits
    ''' under LIST beside GetSwitchFilteredDropDowns.
    ''' </summary>
    Public Const SelectWorkOrder As String = ClassName & ".SELECT.WorkOrder"
    Public Const GetSiteFilteredDropDowns As String = ClassName & ".LIST.GetSiteFilteredDropDowns"
    Public Const GetConnectivityBySetGUID As String = ClassName & ".SELECT.GetConnectivityBySetGUID"
    Public Const GetButtonsBySetGUID As String = ClassName & ".SELECT.GetButtonsBySetGUID"

    ''' <summary>
    ''' These reads use the SELECT prefix, for example "SetManagement.SELECT.GetSwitchType".
    ''' GetSetManagementListSP, however, sits under LIST.
    ''' </summary>
    Public Const GetConfigurationType As String = ClassName & ".SELECT.GetConfigurationType"
    Public Const GetSwitchType As String = ClassName & ".SELECT.GetSwitchType"
    Public Const GetSetManagementList As String = ClassName & ".SELECT.GetSetManagementList"
    ''' <summary>
    ''' This key, "SetManagement.LIST.GetSetManagementListSP", is a different string from ListSP
    ''' ("SetManagement.LISTSP") and from GetSetManagementList under SELECT; the three are separate
    ''' keys.
    ''' </summary>
    Public Const GetSetManagementListSP As String = ClassName & ".LIST.GetSetManagementListSP"

    ''' <summary>
    ''' A LIST key with a mixed-case suffix, registered in GetAllActions in its own group just
    ''' before ListSummary.
    ''' </summary>
    Public Const GetButtonNumberFromDirLine As String = ClassName & ".LIST.GetButtonNumberFromDirLine"

    ''' <summary>
    ''' Mixed-case suffixes such as "LIST.CallPickupGroup" must be matched exactly, because keys in
    ''' the default Hashtable are case-sensitive.
    ''' </summary>
    Public Const ListCallPickupGroup As String = ClassName & ".LIST.CallPickupGroup"
    Public Const ListSimpleMisc As String = ClassName & ".LIST.SimpleMisc"

    ''' <summary>
    ''' This is the value ListSummaryKey returns, so changing this text changes both what
    ''' IActionSummaryList callers receive and what GetAllActions registers.
    ''' </summary>
    Public Const ListSummary As String = ClassName & ".LIST.Summary"

    ''' <summary>
    ''' The six basic key properties return the constants above through IActionBasic. GetAllActions
    ''' hands Me to AddBasicActionsToHashTable, so these properties are how that call can reach this
    ''' class's basic keys. Each getter only returns its constant, so changing a constant changes
    ''' the property with it.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    ''' <summary>
    ''' Taken from the runtime type name rather than ClassName, so a class rename changes this value
    ''' independently of the keys.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            ' Me.GetType gives the runtime type, so a class that inherits SetManagement reports
            ' its own name here, while its keys, being constants, still start with
            ' "SetManagement".
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Every extra key is registered only when includeSubActions is True, and each needs the
    ''' Default, Add and Update access kinds. A new constant is not in the table until a line is
    ''' added to this branch.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        ' A new table is made on each call, so a caller that changes the returned Hashtable does
        ' not affect the next call's result.
        Dim htToReturn As New System.Collections.Hashtable

        ' The basic keys go in first, on every call. includeSubActions is passed on as well, so
        ' how the basic keys react to it is decided inside AddBasicActionsToHashTable.
        CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(htToReturn, Me, includeSubActions)

        ' With False the result holds only what AddBasicActionsToHashTable added, and none of the
        ' extra constants, ListSummary included, are in it.
        If includeSubActions Then
            ' Each extra key gets Default, Add and Update whatever its operation part says, and
            ' the order of these lines does not follow the declaration order.
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, SelectByTCOGuid, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetSetImage, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, ListAllButtons, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, UpdateSetMainOnly, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, AddFeatureButton, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, RemoveFeatureButton, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, DeleteTelephoneButton, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetScriptParams, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetSwitchFilteredDropDowns, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            ' The three import keys are registered one by one here, so another import variant
            ' would need its own line.
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, InsertBeginImport, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, InsertImport, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, InsertImportSharedPort, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, SelectWorkOrder, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetUnassignedSets, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetAllSetsButAssignedToCurrentAccount, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetAssignedSetsByAccount, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetSiteFilteredDropDowns, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetConnectivityBySetGUID, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetButtonsBySetGUID, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetConfigurationType, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetSwitchType, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetSetManagementList, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, ListSP, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)

            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, GetButtonNumberFromDirLine, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            ' ListSummary is also the value of ListSummaryKey. Because it is added only with sub
            ' actions, a table built with includeSubActions False lacks the summary key.
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, ListSummary, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)

            ' The last two LIST keys; their mixed-case suffixes go into the table exactly as
            ' declared.
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, ListCallPickupGroup, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, ListSimpleMisc, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
        End If

        ' The caller owns the returned table, and nothing in this class keeps a reference to it.
        Return htToReturn

    End Function

    ''' <summary>
    ''' Required by IActionSummaryList. It returns the same text as ListSummary,
    ''' "SetManagement.LIST.Summary".
    ''' </summary>
    Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
        Get
            ' This returns a constant, so every instance gives the same key.
            Return SetManagement.ListSummary
        End Get
    End Property

End Class
End Namespace
