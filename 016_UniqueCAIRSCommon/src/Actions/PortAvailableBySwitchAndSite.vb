' Defines the action keys for this action group as string constants: the six basic keys plus five
' named sub-actions. GetAllActions first has AddBasic.AddBasicActionsToHashTable fill a new
' Hashtable from this instance. When includeSubActions is True, it then registers each sub-action
' key with the same three Execute values. Each sub-action key is built on top of either the List
' key or the Select key, so changing ClassName or a CommonConstants suffix changes the sub-action
' keys too.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions


    ''' <summary>
    ''' Class for Actions ID and keys
    ''' </summary>
    Public Class PortAvailableBySwitchAndSite
        Implements IActionClass, IActionBasic
        ''' <summary>
        ''' Common prefix of all eleven keys. Because they are Const strings, code that uses them
        ''' holds a compiled copy and needs rebuilding after any change.
        ''' </summary>
        Public Const ClassName As String = "PortAvailableBySwitchAndSite"

        Public Const Insert As String = ClassName & CommonConstants.INSERT_EXECUTE
        Public Const InsertBegin As String = Insert & CommonConstants.BEGIN_SUFFIX
        Public Const Update As String = ClassName & CommonConstants.UPDATE_EXECUTE
        Public Const Delete As String = ClassName & CommonConstants.DELETE_EXECUTE
        Public Const List As String = ClassName & CommonConstants.LIST
        ''' <summary>
        ''' The name is bracketed because Select is a Visual Basic keyword. The sub-action keys
        ''' below refer to it the same way.
        ''' </summary>
        Public Const [Select] As String = ClassName & CommonConstants.SELECT_EXECUTE

        ''' <summary>
        ''' Sub-action keys use the form basic key, then PERIOD, then a name. The three on this line
        ''' and the next two use the List key as their base.
        ''' </summary>
        Public Const ListAvailPortsBySiteAndSwitch As String = List & CommonConstants.PERIOD & "ListAvailPortsBySiteAndSwitch"
        Public Const NextAvailable As String = List & CommonConstants.PERIOD & "NextAvailable"
        ''' <summary>
        ''' These two sub-action keys use the Select key as their base rather than the List key.
        ''' </summary>
        Public Const CheckIfPortAvailable As String = [Select] & CommonConstants.PERIOD & "CheckIfPortAvailable"
        Public Const CheckIfPortAvailableByGuid As String = [Select] & CommonConstants.PERIOD & "CheckIfPortAvailableByGuid"
        Public Const ListSearchTemplate As String = List & CommonConstants.PERIOD & "SearchTemplate"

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
                Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
            End Get
        End Property
#End Region

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim actionList As New Hashtable()
            AddBasic.AddBasicActionsToHashTable(actionList, Me, includeSubActions)
            ' When the flag is False, only what the basic helper adds is returned. The five keys
            ' below are left out.
            If includeSubActions Then
                ' Each sub-action is registered with the same three Execute values: SameAccount,
                ' AnotherAccount and ShowAll.
                AddBasic.AddActionToHashTable(actionList, ListAvailPortsBySiteAndSwitch, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, NextAvailable, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, CheckIfPortAvailable, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, CheckIfPortAvailableByGuid, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, ListSearchTemplate, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
            End If
            Return actionList
        End Function


    End Class

End Namespace
