' Defines the action keys for this action group as string constants: the six basic keys plus five
' sub-actions built on the List key. GetAllActions has AddBasic.AddBasicActionsToHashTable fill a
' new Hashtable from this instance. When includeSubActions is True, it then adds the five
' List-based keys, each with the same three Execute values. The basic keys are read through the
' IActionBasic properties, which return these constants.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions

    Public Class PortGroup
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Every key in the class starts with this prefix. The values are Const, so referencing
        ''' assemblies keep a compiled copy until they are rebuilt.
        ''' </summary>
        Public Const ClassName As String = "PortGroup"

        Public Const Insert As String = ClassName & CommonConstants.INSERT_EXECUTE
        Public Const InsertBegin As String = Insert & CommonConstants.BEGIN_SUFFIX
        Public Const Update As String = ClassName & CommonConstants.UPDATE_EXECUTE
        Public Const Delete As String = ClassName & CommonConstants.DELETE_EXECUTE
        Public Const List As String = ClassName & CommonConstants.LIST
        Public Const [Select] As String = ClassName & CommonConstants.SELECT_EXECUTE

        ''' <summary>
        ''' All five sub-action keys have the form List key, PERIOD, then a name. Renaming ClassName
        ''' or changing CommonConstants.LIST therefore changes all five.
        ''' </summary>
        Public Const ListTree As String = List & CommonConstants.PERIOD & "Tree"
        Public Const IsNewGroup As String = List & CommonConstants.PERIOD & "IsNewGroup"
        Public Const ListBySiteAndSwitch As String = List & CommonConstants.PERIOD & "ListBySiteAndSwitch"
        Public Const ListGeneralSummary As String = List & CommonConstants.PERIOD & "GeneralSummary"
        Public Const ListDetailSummary As String = List & CommonConstants.PERIOD & "DetailSummary"

#Region "IActionClass Implementation"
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

        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                ' The name comes from the runtime type through GetType, so a subclass would report
                ' its own formatted name.
                Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
            End Get
        End Property
#End Region

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' A new table is created on every call and is not shared between calls.
            Dim actionList As New Hashtable()
            AddBasic.AddBasicActionsToHashTable(actionList, Me, includeSubActions)
            ' When the flag is False, only the basic actions from the helper are returned.
            If includeSubActions Then
                ' Each sub-action is registered with the same Execute values: SameAccount,
                ' AnotherAccount and ShowAll.
                AddBasic.AddActionToHashTable(actionList, ListTree, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, IsNewGroup, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, ListBySiteAndSwitch, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, ListGeneralSummary, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, ListDetailSummary, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
            End If
            Return actionList
        End Function

    End Class

End Namespace
