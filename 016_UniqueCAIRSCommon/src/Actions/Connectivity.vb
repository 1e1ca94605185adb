' Declares action-key classes for connectivity records, connectivity imports and a connectivity
' report. Each key is ClassName & ActionDelim & a verb constant, optionally followed by a
' dot-prefixed suffix, and the IActionBasic properties return the basic keys. GetAllActions
' returns a new Hashtable filled first by AddBasic.AddBasicActionsToHashTable; when
' includeSubActions is True, class-specific variants are then added with Before, During and After
' phases. Connectivity hands its long variant list to a private helper, while the two
' import-detail classes register theirs inline and also expose ListSummaryKey. ConnectivityReport
' offers only a list key, returns Nothing for the rest, and keeps a display-list object created on
' first use.
Option Strict On
Option Explicit On
Option Infer On


Imports Unique.CoreBase.ActionBase

Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase.ActionBase
Imports Unique.Utilities.DotNet
Imports System.Data.SqlClient
Imports Unique.CoreBase.ActionBase.Display

Imports Unique.DTO

Namespace Actions
''' <summary>
''' The verb segment of each variant, not its constant name, decides which basic key it shares a
''' prefix with. RemoveDuplicateCrossTerminals and the two Reverse keys begin like Delete, while
''' RepairImportedConnectivity and AddMissingTerminalConnection begin like Update.
''' </summary>
Public Class Connectivity
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName As String = "Connectivity"

    Public Const [Select] As String = ClassName & ActionDelim & ActionSelect
    Public Const Update As String = ClassName & ActionDelim & ActionUpdate
    Public Const Insert As String = ClassName & ActionDelim & ActionInsert
    Public Const InsertBegin As String = ClassName & ActionDelim & ActionInsertBegin
    Public Const Delete As String = ClassName & ActionDelim & ActionDelete
    Public Const List As String = ClassName & ActionDelim & ActionList
    ''' <summary>
    ''' For example, SelectByPath is "Connectivity" &amp; ActionDelim &amp; ActionSelect &amp;
    ''' ".ByPath", so it starts with the same text as [Select] and then differs.
    ''' </summary>
    Public Const SelectByPath As String = ClassName & ActionDelim & ActionSelect & ".ByPath"
    Public Const SelectByAssignment As String = ClassName & ActionDelim & ActionSelect & ".ByAssignment"
    ''' <summary>
    ''' Has no As clause. With Option Infer On the type is inferred from the string concatenation,
    ''' so it is a String like its neighbours.
    ''' </summary>
    Public Const ListByConnectionGroup = ClassName & ActionDelim & ActionList & ".ByConnectionGroup"
    ''' <summary>
    ''' The suffix repeats the word List, giving "Connectivity" &amp; ActionDelim &amp; ActionList
    ''' &amp; ".ListByConnectionGroupWithBP". That differs from ListByConnectionGroup's
    ''' ".ByConnectionGroup", so the two keys never collide.
    ''' </summary>
    Public Const ListByConnectionGroupWithBP = ClassName & ActionDelim & ActionList & ".ListByConnectionGroupWithBP"
    Public Const ListByBuilding As String = ClassName & ActionDelim & ActionList & ".ByBuilding"
    ''' <summary>
    ''' ListEditByBuilding and UpdateEditByBuilding share the ".EditByBuilding" suffix but differ in
    ''' the verb segment, so they are separate keys.
    ''' </summary>
    Public Const ListEditByBuilding As String = ClassName & ActionDelim & ActionList & ".EditByBuilding"
    Public Const UpdateEditByBuilding As String = ClassName & ActionDelim & ActionUpdate & ".EditByBuilding"
    Public Const ListByFillPercentage As String = ClassName & ActionDelim & ActionList & ".ByFillPercentage"
    Public Const ListTotalNumberOfPairs As String = ClassName & ActionDelim & ActionList & ".ListTotalNumberOfPairs"
    ''' <summary>
    ''' The suffix is upper case. A Hashtable built with New Hashtable compares string keys
    ''' case-sensitively, so lookups must use exactly this casing.
    ''' </summary>
    Public Const UpdateGetDropdown As String = ClassName & ActionDelim & ActionUpdate & ".GETDROPDOWN"
    Public Const UpdateGetInBindingPost As String = ClassName & ActionDelim & ActionUpdate & ".GetInBP"
    Public Const RepairImportedConnectivity As String = ClassName & ActionDelim & ActionUpdate & ".RepairImportedConnectivity"
    Public Const RemoveDuplicateCrossTerminals As String = ClassName & ActionDelim & ActionDelete & ".RemoveDuplicateCrossTerminals"
    Public Const ListMainWithPort As String = ClassName & ActionDelim & ActionList & ".MainWithPort"
    Public Const ListBuildingsByDistance As String = ClassName & ActionDelim & ActionList & ".BuildingsByDistance"
    Public Const ReverseAllCrossConnects As String = ClassName & ActionDelim & ActionDelete & ".ReverseAllCrossConnects"
    Public Const ReverseSingleCrossConnect As String = ClassName & ActionDelim & ActionDelete & ".ReverseSingleCrossConnect"
    Public Const AddMissingTerminalConnection As String = ClassName & ActionDelim & ActionUpdate & ".AddMissingTerminalConnection"
    Public Const SelectByRelatedRecord As String = ClassName & ActionDelim & ActionSelect & ".ByRelatedRecord"

    ''' <summary>
    ''' The import keys put the verb before ".Import", so ImportInsertBegin starts like InsertBegin
    ''' and ImportInsert like Insert.
    ''' </summary>
    Public Const ImportInsertBegin As String = ClassName & ActionDelim & ActionInsertBegin & ".Import"
    Public Const ImportInsert As String = ClassName & ActionDelim & ActionInsert & ".Import"

    ''' <summary>
    ''' Built from a literal segment rather than a verb constant. It is not among the keys
    ''' GetAllActions_GetSubActions registers, so in this class it is present only as a constant.
    ''' </summary>
    Public Const FlatImportKey As String = ClassName & ActionDelim & "FlatImport"

    ''' <summary>
    ''' Registers 21 variant keys, each with all three phases in the order Before, During, After.
    ''' Being private, it is reached here only through GetAllActions when includeSubActions is True,
    ''' after the basic set is already in the table.
    ''' </summary>
    Private Sub GetAllActions_GetSubActions(ByVal hstActions As Hashtable)
        AddBasic.AddActionToHashTable(hstActions, SelectByPath, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, SelectByAssignment, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, ListByConnectionGroup, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, ListByConnectionGroupWithBP, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, ListByBuilding, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, ListEditByBuilding, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, UpdateEditByBuilding, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, ListByFillPercentage, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, ListTotalNumberOfPairs, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, UpdateGetDropdown, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, UpdateGetInBindingPost, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, RemoveDuplicateCrossTerminals, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, ListMainWithPort, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, RepairImportedConnectivity, New Execute() {Execute.Before, Execute.During, Execute.After})
        ' ImportInsert is registered before ImportInsertBegin, but Hashtable enumeration does not
        ' follow insertion order, so this call order is not visible to readers of the table.
        AddBasic.AddActionToHashTable(hstActions, ImportInsert, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, ImportInsertBegin, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, ListBuildingsByDistance, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, ReverseAllCrossConnects, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, ReverseSingleCrossConnect, New Execute() {Execute.Before, Execute.During, Execute.After})
        AddBasic.AddActionToHashTable(hstActions, AddMissingTerminalConnection, New Execute() {Execute.Before, Execute.During, Execute.After})
        ' Adding a new variant needs both a constant above and a line here; otherwise the key
        ' exists but is absent from GetAllActions.
        AddBasic.AddActionToHashTable(hstActions, SelectByRelatedRecord, New Execute() {Execute.Before, Execute.During, Execute.After})
    End Sub

#Region " IActionWithAlternateKeys "
    ''' <summary>
    ''' Uses the runtime type name "Connectivity" before formatting, not the ClassName constant.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Returns a fresh table per call: the basic set first, then the variants through the helper.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim dctActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)

        ' When False, only the helper-free basic registration runs, so none of the 21 variants
        ' appear.
        If includeSubActions Then
            GetAllActions_GetSubActions(dctActions)
        End If

        Return dctActions
    End Function

#Region " IActionClass "
    ''' <summary>
    ''' The getters return the class constants, so interface callers and direct constant users see
    ''' identical strings.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

End Class

''' <summary>
''' Keys for ConnectivityMain: the six basic keys only, with no variants.
''' </summary>
Public Class ConnectivityMain
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Prefix for this class; for example, Delete is "ConnectivityMain" &amp; ActionDelim &amp;
    ''' ActionDelete.
    ''' </summary>
    Public Const ClassName As String = "ConnectivityMain"

    Public Const Insert As String = ClassName & ActionDelim & ActionInsert
    Public Const InsertBegin As String = ClassName & ActionDelim & ActionInsertBegin
    Public Const Update As String = ClassName & ActionDelim & ActionUpdate
    Public Const Delete As String = ClassName & ActionDelim & ActionDelete
    Public Const List As String = ClassName & ActionDelim & ActionList
    Public Const [Select] As String = ClassName & ActionDelim & ActionSelect

#Region " IActionClass "
    Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

#Region " IActionWithAlternateKeys "
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The table holds only what AddBasic registers for this instance.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim dctActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)

        Return dctActions
    End Function

End Class

''' <summary>
''' A list-only class. Only List is declared, ListKey alone returns a key, and the other
''' IActionBasic properties return Nothing.
''' </summary>
Public Class ConnectivityReport
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName As String = "ConnectivityReport"

    Public Const List As String = ClassName & ActionDelim & ActionList

#Region " IActionClass "
    ''' <summary>
    ''' Returns Nothing because this class has no delete key, so code reading DeleteKey through
    ''' IActionBasic must allow for Nothing. The same holds for the insert, select and update
    ''' properties below.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The one key this class offers: "ConnectivityReport" &amp; ActionDelim &amp; ActionList.
    ''' </summary>
    Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Nothing
        End Get
    End Property
#End Region

#Region " IActionWithAlternateKeys "
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim dctActions As New Hashtable

        ' No variants are added. How the helper treats the Nothing-valued keys of this instance is
        ' decided by AddBasic.
        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)
        Return dctActions
    End Function


    ''' <summary>
    ''' A class-level Dim is Private. The field holds the display list once it has been created.
    ''' </summary>
    Dim m_displayList As Display.Keys.ConnectivityReport.DisplayList
    Public ReadOnly Property DisplayList() As Display.Keys.ConnectivityReport.DisplayList
        Get
            ' Created on the first read of DisplayList; later reads on the same instance return
            ' that same object.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.ConnectivityReport.DisplayList
            End If
            Return m_displayList
        End Get
    End Property
End Class

''' <summary>
''' Keys for connectivity import details: the six basic keys plus a summary list and a
''' by-connectivity list.
''' </summary>
Public Class ConnectivityImportDetail
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSummaryList

    Public Const ClassName As String = "ConnectivityImportDetail"

    Public Const Insert As String = ClassName & ActionDelim & ActionInsert
    Public Const InsertBegin As String = ClassName & ActionDelim & ActionInsertBegin
    Public Const Update As String = ClassName & ActionDelim & ActionUpdate
    Public Const Delete As String = ClassName & ActionDelim & ActionDelete
    Public Const List As String = ClassName & ActionDelim & ActionList
    Public Const [Select] As String = ClassName & ActionDelim & ActionSelect

    Public Const ListSummary As String = ClassName & ActionDelim & ActionList & ".Summary"
    ''' <summary>
    ''' "ConnectivityImportDetail" &amp; ActionDelim &amp; ActionList &amp; ".ByConnectivity" starts
    ''' like List but is a separate key.
    ''' </summary>
    Public Const ListByConnectivity As String = ClassName & ActionDelim & ActionList & ".ByConnectivity"

#Region " IActionClass "
    Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

#Region " IActionWithAlternateKeys "
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim dctActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)
        ' The summary and by-connectivity variants are registered only when the flag is True,
        ' while ListSummaryKey returns its key regardless.
        If includeSubActions Then
            AddBasic.AddActionToHashTable(dctActions, ListSummary, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ListByConnectivity, New Execute() {Execute.Before, Execute.During, Execute.After})
        End If

        Return dctActions
    End Function

#Region " IActionSummaryList "
    ''' <summary>
    ''' Returns the ListSummary constant, the same string GetAllActions registers.
    ''' </summary>
    Public ReadOnly Property ListSummaryKey() As String Implements ActionBase.IActionSummaryList.ListSummaryKey
        Get
            Return ListSummary
        End Get
    End Property
#End Region

End Class

''' <summary>
''' Like ConnectivityImportDetail, with one additional variant under the Insert verb.
''' </summary>
Public Class ConnectivityImportRawDetail
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSummaryList

    Public Const ClassName As String = "ConnectivityImportRawDetail"

    Public Const Insert As String = ClassName & ActionDelim & ActionInsert
    Public Const InsertBegin As String = ClassName & ActionDelim & ActionInsertBegin
    Public Const Update As String = ClassName & ActionDelim & ActionUpdate
    Public Const Delete As String = ClassName & ActionDelim & ActionDelete
    Public Const List As String = ClassName & ActionDelim & ActionList
    Public Const [Select] As String = ClassName & ActionDelim & ActionSelect
    Public Const ListSummary As String = ClassName & ActionDelim & ActionList & ".Summary"
    ''' <summary>
    ''' Uses the Insert verb, so the key "ConnectivityImportRawDetail" &amp; ActionDelim &amp;
    ''' ActionInsert &amp; ".Translate" begins like Insert but is distinct from it.
    ''' </summary>
    Public Const TranslateImportedData As String = ClassName & ActionDelim & ActionInsert & ".Translate"
    Public Const ListByConnectivity As String = ClassName & ActionDelim & ActionList & ".ByConnectivity"

#Region " IActionClass "
    Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

#Region " IActionWithAlternateKeys "
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The basic set comes first, then, when the flag is True, three variants, each with all three
    ''' phases.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim dctActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)
        If includeSubActions Then
            AddBasic.AddActionToHashTable(dctActions, ListSummary, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ListByConnectivity, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, TranslateImportedData, New Execute() {Execute.Before, Execute.During, Execute.After})
        End If

        Return dctActions
    End Function


#Region " IActionSummaryList "
    ''' <summary>
    ''' Matches ListSummary, which GetAllActions registers only when includeSubActions is True.
    ''' </summary>
    Public ReadOnly Property ListSummaryKey() As String Implements ActionBase.IActionSummaryList.ListSummaryKey
        Get
            Return ListSummary
        End Get
    End Property
#End Region

End Class
End Namespace
