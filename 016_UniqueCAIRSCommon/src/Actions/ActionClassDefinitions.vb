' Declares, for each group of actions, the string keys that name its operations, and lets each
' group report those keys through IActionClass and IActionBasic. Each key constant is built at
' compile time by joining the group's ClassName and verb words with ActionSeperator. Sub-action
' keys extend a basic key such as List or Update with one more word, so a key's text starts with
' the key it extends. The IActionBasic properties return the basic keys, and ActionGroupName
' derives a display label from the runtime type name. GetAllActions fills a new Hashtable, first
' through AddBasic.AddBasicActionsToHashTable and then, when sub-actions are requested, with each
' extra key and the Client, Server and Remote Execute values. The groups share no state, and only
' SetButtonBFTN keeps a per-instance field.
Option Explicit On
Option Strict On

Imports Unique.CoreBase.ActionBase
Imports Unique.Cairs.APIBase

Namespace Actions
	''' <summary>
	''' Action keys for the feature package group: the six basic verbs plus one list sub-action,
	''' PackageSelection, which is registered only when sub-actions are requested.
	''' </summary>
	Public Class FeaturePackages
        Implements IActionClass, IActionBasic
		''' <summary>
		''' Keep this text equal to the class name. The keys are prefixed with this constant, but
		''' ActionGroupName reads the runtime type name, so renaming the class without updating this
		''' constant makes the keys and the label disagree.
		''' </summary>
		Public Const ClassName As String = "FeaturePackages"
		''' <summary>
		''' Const strings are joined at compile time, so ActionSeperator must itself be a constant.
		''' The result is the class name, the separator and INSERT, in that order. Because it is a
		''' Const, the value is copied into every assembly that references it, so changing it means
		''' rebuilding those callers.
		''' </summary>
		Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
		''' <summary>
		''' Nested under Insert rather than ClassName, giving FeaturePackages, separator, INSERT,
		''' separator, BEGIN. The longer key shares Insert as its prefix, which is how each sub-key
		''' in this file relates to the key it extends.
		''' </summary>
		Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
		Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
		Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
		Public Const List As String = ClassName & ActionSeperator & "LIST"
		''' <summary>
		''' The brackets let the reserved word Select serve as a member name; outside code refers to
		''' it as FeaturePackages.Select.
		''' </summary>
		Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"
        ''' <summary>
        ''' Built on List, giving FeaturePackages, separator, LIST, separator, PackageSelection. It
        ''' is reachable only through GetAllActions, not through any IActionBasic property.
        ''' </summary>
        Public Const PackageSelection As String = List & ActionSeperator & "PackageSelection"

        ''' <summary>
        ''' The IActionBasic members let generic code get this group's basic keys without knowing
        ''' its constants; each one returns the matching Const unchanged.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        ''' <summary>
        ''' Returns the nested BEGIN key, which is a different key from InsertKey even though its
        ''' text starts with the Insert text.
        ''' </summary>
        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Derived from the runtime type rather than from ClassName, so a subclass would report its
        ''' own name.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                ' GetType is evaluated on each read, so the label is not cached; Type.Name passes
                ' the bare type name, without its namespace, to the shared formatter.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Builds a new table on every call, so a caller may change the result without affecting
        ''' later calls or other callers.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' A default Hashtable compares string keys exactly and with case, and its enumeration
            ' order does not follow insertion order.
            Dim returnHash As New Hashtable
            ' The helper receives this instance, which implements both interfaces, together with
            ' the flag, and it runs before any sub-action is added.
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            If includeSubActions Then
                ' The sub-action is registered with all three Execute values; when
                ' includeSubActions is False the table holds only what the helper added.
                AddBasic.AddActionToHashTable(returnHash, PackageSelection, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
            End If
            Return returnHash
        End Function
    End Class

    ''' <summary>
    ''' Carries only the six basic keys, so includeSubActions has an effect only through the helper.
    ''' </summary>
    Public Class SetNotes
        Implements IActionClass, IActionBasic
        Public Const ClassName As String = "SetNotes"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        ''' <summary>
        ''' Same shape as every group here: SetNotes, separator, INSERT, separator, BEGIN.
        ''' </summary>
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"

        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' With no sub-action keys, the flag is only passed on, and the returned table is exactly
        ''' the helper's output.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            Return returnHash
        End Function
    End Class

    ''' <summary>
    ''' The largest group: besides the basic verbs it declares twelve sub-action keys, each
    ''' extending one basic key, and all twelve are added when sub-actions are requested.
    ''' </summary>
    Public Class SetMain
        Implements IActionClass, IActionBasic
        Public Const ClassName As String = "SetMain"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"
        ''' <summary>
        ''' Three levels deep: SetMain, separator, INSERT, separator, BEGIN, separator, Import,
        ''' because it extends InsertBegin rather than Insert.
        ''' </summary>
        Public Const InsertBeginImport As String = InsertBegin & ActionSeperator & "Import"
        ''' <summary>
        ''' Extends List, so its text starts with the List key; a prefix test on List would match
        ''' this and every other List-based key below, while exact lookup does not.
        ''' </summary>
        Public Const ListByOwnership As String = List & ActionSeperator & "ByOwnership"
        Public Const ListAllDeviceNumbers As String = List & ActionSeperator & "AllDeviceNumbers"
        ''' <summary>
        ''' Extends Update rather than Insert, so its text groups it with the update key of this
        ''' class.
        ''' </summary>
        Public Const SetSubscriber As String = Update & ActionSeperator & "SetSubscriber"
        ''' <summary>
        ''' Extends the bracketed Select key; the final word repeats the constant name.
        ''' </summary>
        Public Const IsLastHybridDigitalAppearance As String = [Select] & ActionSeperator & "IsLastHybridDigitalAppearance"
        ''' <summary>
        ''' Delete here resolves to SetMain.Delete, so the key text begins with this group's DELETE
        ''' key. The constant name is kept exactly as written, including the repeated word.
        ''' </summary>
        Public Const RemovePartialsSetsFromFromPorts As String = Delete & ActionSeperator & "RemovePartialsSetsFromFromPorts"
        Public Const UpdateTempFeaturesAdds As String = Update & ActionSeperator & "UpdateTempFeaturesAdds"
        ''' <summary>
        ''' Its text is a prefix of ListTempFeaturesAddsForSet's text, because the two differ only
        ''' by the trailing ForSet, so only exact matching keeps them apart.
        ''' </summary>
        Public Const ListTempFeaturesAdds As String = List & ActionSeperator & "ListTempFeaturesAdds"
        Public Const ListTempFeaturesAddsForSet As String = List & ActionSeperator & "ListTempFeaturesAddsForSet"
        Public Const CompareAssignedButtonsToVirtualButtons As String = List & ActionSeperator & "CompareAssignedButtonsToVirtualButtons"
        ''' <summary>
        ''' Another Delete-based key, like RemovePartialsSetsFromFromPorts above; both start with
        ''' SetMain, separator, DELETE.
        ''' </summary>
        Public Const RemoveOrphanSetMainandRelatedRecords As String = Delete & ActionSeperator & "RemoveOrphanSetMainandRelatedRecords"
        ''' <summary>
        ''' Extends Select; with IsLastHybridDigitalAppearance it is one of two Select-based
        ''' sub-actions in this group.
        ''' </summary>
        Public Const LookupNumberPlanListingOrigin As String = [Select] & ActionSeperator & "LookupNumberPlanListingOrigin"

        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property


        ''' <summary>
        ''' Identical in every group. The label differs only because each class has its own type
        ''' name.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Registers the twelve sub-action keys after the helper, in declaration order. A new
        ''' constant added above must also get a line here, or it will not appear in the table.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            If includeSubActions Then
                AddBasic.AddActionToHashTable(returnHash, InsertBeginImport, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, ListByOwnership, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, ListAllDeviceNumbers, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, SetSubscriber, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, IsLastHybridDigitalAppearance, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, RemovePartialsSetsFromFromPorts, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, UpdateTempFeaturesAdds, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, ListTempFeaturesAdds, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, ListTempFeaturesAddsForSet, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, CompareAssignedButtonsToVirtualButtons, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, RemoveOrphanSetMainandRelatedRecords, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, LookupNumberPlanListingOrigin, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
            End If
            Return returnHash
        End Function
    End Class

    ''' <summary>
    ''' Button-level actions: the basic verbs plus three sub-actions, which are registered only when
    ''' requested.
    ''' </summary>
    Public Class SetButton
        Implements IActionClass, IActionBasic
        Public Const ClassName As String = "SetButton"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"
        ''' <summary>
        ''' Same shape as SetMain.InsertBeginImport, but the SetButton prefix keeps the two key
        ''' texts distinct.
        ''' </summary>
        Public Const InsertBeginImport As String = InsertBegin & ActionSeperator & "Import"
        ''' <summary>
        ''' Delete-based, so its text starts with SetButton, separator, DELETE.
        ''' </summary>
        Public Const RemoveInvalidSetButtons As String = Delete & ActionSeperator & "RemoveInvalidSetButtons"
        ''' <summary>
        ''' The constant name and the key text differ: the last segment is
        ''' FeatureKeyMapDiscrepancies, placed under List.
        ''' </summary>
        Public Const ListFeatureKeyMapDiscrepancies As String = List & ActionSeperator & "FeatureKeyMapDiscrepancies"

        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Mirrors SetMain's pattern: the helper first, then the three extra keys, each with all
        ''' three Execute values.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            If includeSubActions Then
                AddBasic.AddActionToHashTable(returnHash, InsertBeginImport, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, RemoveInvalidSetButtons, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, ListFeatureKeyMapDiscrepancies, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
            End If
            Return returnHash
        End Function
    End Class

    ''' <summary>
    ''' Also implements IActionSummaryList, so besides the six basic keys it exposes a summary list
    ''' key; six sub-actions are registered when requested.
    ''' </summary>
    Public Class MultilineHuntGroupManagment
        Implements IActionClass, IActionBasic, IActionSummaryList
        Public Const ClassName As String = "MultilineHuntGroupManagment"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        ''' <summary>
        ''' Declared without brackets, unlike the other groups; Delete is not a reserved word, so
        ''' both spellings name the same constant.
        ''' </summary>
        Public Const Delete As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"
        ''' <summary>
        ''' Built on List: MultilineHuntGroupManagment, separator, LIST, separator, Summary.
        ''' </summary>
        Public Const ListSummary As String = List & ActionSeperator & "Summary"
        ''' <summary>
        ''' The last word is upper case, unlike CheckForDependentMembers; since Hashtable keys
        ''' compare with case, callers must match this text exactly.
        ''' </summary>
        Public Const GetNextPosition As String = List & ActionSeperator & "GETNEXTPOSITION"
        Public Const InsertBeginImport As String = InsertBegin & ActionSeperator & "Import"
        Public Const CheckForDependentMembers As String = List & ActionSeperator & "CheckForDependentMembers"
        Public Const GetHuntType As String = List & ActionSeperator & "GETHUNTTYPE"
		''' <summary>
		''' Extends Select; it is the only sub-action in this group not built on List or
		''' InsertBegin.
		''' </summary>
		Public Const SelectWorkOrder As String = [Select] & ActionSeperator & "WorkOrder"
		Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Returns the same constant that GetAllActions registers as a sub-action, so the summary
        ''' key is reachable through this property and, when sub-actions are requested, through the
        ''' table.
        ''' </summary>
        Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
            Get
                Return ListSummary
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            If includeSubActions Then
                AddBasic.AddActionToHashTable(returnHash, GetNextPosition, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, InsertBeginImport, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, CheckForDependentMembers, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, GetHuntType, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, SelectWorkOrder, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                ' ListSummary enters the table only when includeSubActions is True, even though
                ' ListSummaryKey returns it on every read.
                AddBasic.AddActionToHashTable(returnHash, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
            End If
            Return returnHash
        End Function
    End Class

    ''' <summary>
    ''' Only the six basic keys; the group name is built from the type name like all the others.
    ''' </summary>
    Public Class SetButtonFeaturesDetailed
        Implements IActionClass, IActionBasic
        Public Const ClassName As String = "SetButtonFeaturesDetailed"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"

        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property


        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Returns just the helper's output; there are no sub-action keys to add.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            Return returnHash
        End Function
    End Class

    ''' <summary>
    ''' A list-only group: it declares only ClassName and List, and its other IActionBasic keys
    ''' return Nothing, so code reading them must handle Nothing.
    ''' </summary>
    Public Class SwitchFeaturesByPackageDetailed
        Implements IActionClass, IActionBasic
        Public Const ClassName As String = "SwitchFeaturesByPackageDetailed"
        Public Const List As String = ClassName & ActionSeperator & "LIST"

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Does not call the basic helper. It adds List directly with the three Execute values and
        ''' ignores includeSubActions, so the table holds only what that single call adds, whatever
        ''' the flag.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddActionToHashTable(returnHash, List, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
            Return returnHash
        End Function

        ''' <summary>
        ''' Nothing, because this group declares no delete key; the same holds for the insert,
        ''' begin, select and update keys below.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' The only IActionBasic key with a value here; it is the same key that GetAllActions
        ''' registers.
        ''' </summary>
        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Nothing
            End Get
        End Property
    End Class
    ''' <summary>
    ''' A basic-verb group that also owns a display-key object of type
    ''' Display.Keys.SetButtonBFTN.DisplayList, created on demand for each instance.
    ''' </summary>
    Public Class SetButtonBFTN
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "SetButtonBFTN"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"

        ''' <summary>
        ''' Created on the first read and then reused, so repeated reads on one instance return the
        ''' same object, while separate instances each get their own.
        ''' </summary>
        Public ReadOnly Property DisplayList As Display.Keys.SetButtonBFTN.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.SetButtonBFTN.DisplayList
                End If
                Return m_displayList
            End Get
        End Property
        ''' <summary>
        ''' Backing field for DisplayList; it stays Nothing until the property is first read.
        ''' </summary>
        Private m_displayList As Display.Keys.SetButtonBFTN.DisplayList


        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' For this group the result depends on the helper alone; no extra keys are added with
        ''' either flag value.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            If includeSubActions Then
            End If
            Return returnHash
        End Function

    End Class
    ''' <summary>
    ''' Only the six basic keys, with the same helper-only registration as
    ''' SetButtonFeaturesDetailed.
    ''' </summary>
    Public Class SetButtonFeatures
        Implements IActionClass, IActionBasic
        Public Const ClassName As String = "SetButtonFeatures"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"

        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property


        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            Return returnHash
        End Function
    End Class

    ''' <summary>
    ''' Adds one sub-action, ExportData, built on List.
    ''' </summary>
    Public Class SetType
        Implements IActionClass, IActionBasic
        Public Const ClassName As String = "SetType"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"
        ''' <summary>
        ''' SetTypeButton and SetTypeBySwitchType declare a constant with the same name, but each
        ''' key text begins with its own class name, so the three keys differ.
        ''' </summary>
        Public Const ExportData As String = List & ActionSeperator & "ExportData"

        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            If includeSubActions Then
                AddBasic.AddActionToHashTable(returnHash, ExportData, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
            End If
            Return returnHash
        End Function
    End Class


    ''' <summary>
    ''' Adds three sub-actions, ExportData, SwitchKeyAssignment and FixIncorrectSetTypeButtonZero,
    ''' each built on a different basic key: List, Select and Update.
    ''' </summary>
    Public Class SetTypeButton
        Implements IActionClass, IActionBasic
        Public Const ClassName As String = "SetTypeButton"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"
        Public Const ExportData As String = List & ActionSeperator & "ExportData"
        ''' <summary>
        ''' The last word of the key text is not the constant name, so code should refer to
        ''' SwitchKeyAssignment rather than rebuild the text.
        ''' </summary>
        Public Const SwitchKeyAssignment As String = [Select] & ActionSeperator & "SwitchKeyAssocition"
        ''' <summary>
        ''' Update-based, so its text starts with SetTypeButton, separator, UPDATE.
        ''' </summary>
        Public Const FixIncorrectSetTypeButtonZero As String = Update & ActionSeperator & "FixIncorrectSetTypeButtonZero"

        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Registers ExportData, SwitchKeyAssignment and FixIncorrectSetTypeButtonZero, in that
        ''' order, after the basic keys.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            If includeSubActions Then
                AddBasic.AddActionToHashTable(returnHash, ExportData, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, SwitchKeyAssignment, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, FixIncorrectSetTypeButtonZero, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
            End If
            Return returnHash
        End Function

    End Class
    ''' <summary>
    ''' Basic verbs plus two List-based sub-actions, registered only when requested.
    ''' </summary>
    Public Class SetTypeBySwitchType
        Implements IActionClass, IActionBasic
        Public Const ClassName As String = "SetTypeBySwitchType"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"
        Public Const ExportData As String = List & ActionSeperator & "ExportData"
        ''' <summary>
        ''' The constant name and key text differ: the key ends in IncludeVirtualButtons, under
        ''' List.
        ''' </summary>
        Public Const GetListWithVirtualButtons As String = List & ActionSeperator & "IncludeVirtualButtons"

        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' The two List-based keys are added only with includeSubActions True; otherwise only the
        ''' helper's entries remain.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            If includeSubActions Then
                AddBasic.AddActionToHashTable(returnHash, ExportData, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
                AddBasic.AddActionToHashTable(returnHash, GetListWithVirtualButtons, New Execute() {Execute.Client, Execute.Server, Execute.Remote})
            End If
            Return returnHash
        End Function
    End Class

    ''' <summary>
    ''' Same shape as SetTypeGroupAllowedSoftFeature below; only ClassName differs, so the two
    ''' groups produce parallel key sets with different prefixes.
    ''' </summary>
    Public Class SetTypeGroupAllowedHardFeature
        Implements IActionClass, IActionBasic
        Public Const ClassName As String = "SetTypeGroupAllowedHardFeature"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"

        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Helper-only registration; the flag affects the result only through
        ''' AddBasicActionsToHashTable.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            Return returnHash
        End Function
    End Class

    ''' <summary>
    ''' The basic verbs only; every key starts with SetTypeGroupAllowedSoftFeature, separator.
    ''' </summary>
    Public Class SetTypeGroupAllowedSoftFeature
        Implements IActionClass, IActionBasic
        Public Const ClassName As String = "SetTypeGroupAllowedSoftFeature"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const [Delete] As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"

        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Like its hard-feature counterpart, it returns exactly what the helper adds.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim returnHash As New Hashtable
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            Return returnHash
        End Function
    End Class


End Namespace
