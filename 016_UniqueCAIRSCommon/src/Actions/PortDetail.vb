' Defines the action keys for this action group: the six basic keys, a set of sub-action keys, and
' RangeImportKey. GetAllActions fills a new Hashtable through AddBasic.AddBasicActionsToHashTable.
' When includeSubActions is True, it then adds eleven sub-action keys, each with the same three
' Execute values. Most sub-action keys extend one of the basic keys: Update, Select, List, Delete
' or InsertBegin. A change to ClassName or to a CommonConstants suffix therefore changes them as
' well.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions


	''' <summary>
	''' Class for Actions ID and keys
	''' </summary>
	Public Class PortDetail
		Implements IActionClass, IActionBasic
		''' <summary>
		''' Prefix of all keys except PerformSync. As Const strings, the keys are copied into
		''' referencing code at compile time.
		''' </summary>
		Public Const ClassName As String = "PortDetail"

		Public Const Insert As String = ClassName & CommonConstants.INSERT_EXECUTE
		Public Const InsertBegin As String = Insert & CommonConstants.BEGIN_SUFFIX
		Public Const Update As String = ClassName & CommonConstants.UPDATE_EXECUTE
		Public Const Delete As String = ClassName & CommonConstants.DELETE_EXECUTE
		Public Const List As String = ClassName & CommonConstants.LIST
		Public Const [Select] As String = ClassName & CommonConstants.SELECT_EXECUTE

		''' <summary>
		''' Built from the Update key, a REQUEST segment and a PORTS_FROM_SWITCH segment, joined
		''' with PERIOD. ReceivePorts has the same shape with RECEIVE in place of REQUEST.
		''' </summary>
		Public Const RequestPorts As String = Update & CommonConstants.PERIOD & "REQUEST" & CommonConstants.PERIOD & "PORTS_FROM_SWITCH"
		''' <summary>
		''' Extends RequestPorts with BEGIN_SUFFIX, in the same way that InsertBegin extends Insert.
		''' </summary>
		Public Const RequestPortsBegin As String = RequestPorts & CommonConstants.BEGIN_SUFFIX
		Public Const ReceivePorts As String = Update & CommonConstants.PERIOD & "RECEIVE" & CommonConstants.PERIOD & "PORTS_FROM_SWITCH"
		''' <summary>
		''' Built on the Update key and ending in the LIST suffix, with no PERIOD before that
		''' suffix.
		''' </summary>
		Public Const ListAvailPortsBySwitch As String = Update & CommonConstants.PERIOD & "AVAILPORTSBYSWITCH" & CommonConstants.LIST
		Public Const GetPortName As String = [Select] & CommonConstants.PERIOD & "GETPORTNAME"
		Public Const PortUsage As String = [Select] & CommonConstants.PERIOD & "PortUsage"

        ''' <summary>
        ''' Same trailing name as the one in PortAvailableBySwitchAndSite, but it starts with this
        ''' class's List key, so the two keys are different strings.
        ''' </summary>
        Public Const ListAvailPortsBySiteAndSwitch As String = List & CommonConstants.PERIOD & "ListAvailPortsBySiteAndSwitch"

        ''' <summary>
        ''' Written as a literal, so changes to ClassName or CommonConstants do not change this key.
        ''' </summary>
        Public Const PerformSync As String = "PortDetail.UPDATE.PerformSync"

        ''' <summary>
        ''' Action to delete the port range by its siteid, switchid, ranges
        ''' </summary>
        Public Const DeleteRangeBySearch As String = Delete & CommonConstants.PERIOD & "RangeBySearch"

        ''' <summary>
        ''' Based on the List key; this is one of the eleven keys registered below.
        ''' </summary>
        Public Const ListPortStatus As String = List & CommonConstants.PERIOD & "PortStatus"
        ''' <summary>
        ''' Action to insert port ranges
        ''' </summary>
        Public Const RangeImportKey As String = ClassName & CommonConstants.PERIOD & "RangeImport"

        ''' <summary>
        ''' Extends InsertBegin, so it begins with Insert and then BEGIN_SUFFIX.
        ''' </summary>
        Public Const InsertBeginRangeImport As String = InsertBegin & CommonConstants.PERIOD & "Import"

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
			' The eleven sub-actions are added only when the flag is True, and each gets
			' SameAccount, AnotherAccount and ShowAll.
			If includeSubActions Then
                AddBasic.AddActionToHashTable(actionList, RequestPorts, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, RequestPortsBegin, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, ReceivePorts, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, ListAvailPortsBySwitch, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetPortName, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
				AddBasic.AddActionToHashTable(actionList, PortUsage, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, ListAvailPortsBySiteAndSwitch, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, PerformSync, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, DeleteRangeBySearch, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)

                AddBasic.AddActionToHashTable(actionList, ListPortStatus, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, InsertBeginRangeImport, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
            End If

			Return actionList
		End Function


    End Class

End Namespace
