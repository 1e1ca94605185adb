' Defines the work order permission keys as constants built from ClassName and ActionSeperator,
' then exposes them in the shape the action framework reads: six IActionBasic properties for the
' basic keys, ListSummaryKey for IActionSummaryList, ActionGroupName for display and GetAllActions
' for the full Hashtable. Unlike SetManagement, sub keys are built from their parent constants
' (List, Insert, InsertBegin, Update, [Select]), so changing a parent changes every child key with
' it. GetAllActions adds the basic keys first and the named sub keys only when includeSubActions
' is True, each through AddActionStandard.
Namespace Actions
    ''' <summary>
    ''' Action keys for work orders and troubles: the basic keys, the summary list, and the list,
    ''' insert, select and update variants that the work order screens send and the work order data
    ''' class runs (for example "WorkOrderMain.LIST.MYWORKORDERS").
    ''' </summary>
    Public Class WorkOrderMain
        Implements IActionClass, IActionBasic, IActionSummaryList
        ''' <summary>
        ''' ClassName starts every key, so renaming it renames all of them; unlike ActionGroupName,
        ''' it does not follow the runtime type.
        ''' </summary>
        Public Const ClassName As String = "WorkOrderMain"
        Public Const Insert As String = ClassName & ActionSeperator & "INSERT"
        ''' <summary>
        ''' InsertBegin is built from Insert rather than from ClassName, giving ClassName, INSERT
        ''' and BEGIN joined by ActionSeperator; InsertBeginImport and InsertBeginCustomBOOrder add
        ''' a third level on top of it.
        ''' </summary>
        Public Const InsertBegin As String = Insert & ActionSeperator & "BEGIN"
        Public Const Update As String = ClassName & ActionSeperator & "UPDATE"
        Public Const Delete As String = ClassName & ActionSeperator & "DELETE"
        Public Const List As String = ClassName & ActionSeperator & "LIST"
        Public Const [Select] As String = ClassName & ActionSeperator & "SELECT"
        ''' <summary>
        ''' Sub keys are built from their parent constant, so List, Insert, [Select] and Update are
        ''' prefixes of their children. ListSummary ends in "Summary" while other summary keys use
        ''' forms such as "MYTROUBLESSummary" and "MYWORKORDERSSUMMARY", and each spelling is a
        ''' separate case-sensitive key.
        ''' </summary>
        Public Const ListSummary As String = List & ActionSeperator & "Summary"
        Public Const ListActivityForOrderPrintout As String = List & ActionSeperator & "ActivityForOrderPrintout"
        Public Const ListCountMyOrders As String = List & ActionSeperator & "CountMyOrders"
        Public Const ListCountMyTroubles As String = List & ActionSeperator & "CountMyTroubles"
        Public Const ListCustomBOLoadAsyncData As String = List & ActionSeperator & "CustomBOLoadAsyncData"
        Public Const ListCustomBOLoadComponents As String = List & ActionSeperator & "CustomBOLoadComponents"
        Public Const ListCustomBOLoadNewWorkFlow As String = List & ActionSeperator & "CustomBOLoadNewWorkFlow"
        Public Const ListCustomBOLoadWorkFlow As String = List & ActionSeperator & "CustomBOLoadWorkFlow"
        Public Const ListCustomBOSaveWorkFlow As String = List & ActionSeperator & "CustomBOSaveWorkFlow"
        ''' <summary>
        ''' The constant names use a different casing from their values; the value, here
        ''' "GETONEWORKORDERRECORD", is what goes into the table and must be matched.
        ''' </summary>
        Public Const ListGetoneworkorderrecord As String = List & ActionSeperator & "GETONEWORKORDERRECORD"
        Public Const ListHistorylist As String = List & ActionSeperator & "HISTORYLIST"
        Public Const ListHistoryListSummary As String = List & ActionSeperator & "HistoryListSummary"
        Public Const ListHoldlist As String = List & ActionSeperator & "HOLDLIST"
        Public Const ListHoldListSummary As String = List & ActionSeperator & "HoldListSummary"
        Public Const ListHoldtroubles As String = List & ActionSeperator & "HOLDTROUBLES"
        Public Const ListHOLDTROUBLESSummary As String = List & ActionSeperator & "HOLDTROUBLESSummary"
        Public Const ListMycreatedtroubles As String = List & ActionSeperator & "MYCREATEDTROUBLES"
        Public Const ListMYCREATEDTROUBLESSummary As String = List & ActionSeperator & "MYCREATEDTROUBLESSummary"
        Public Const ListMycreatedworkorders As String = List & ActionSeperator & "MYCREATEDWORKORDERS"
        Public Const ListMYCREATEDWORKORDERSSummary As String = List & ActionSeperator & "MYCREATEDWORKORDERSSummary"
        Public Const ListMytroubles As String = List & ActionSeperator & "MYTROUBLES"
        Public Const ListMYTROUBLESSummary As String = List & ActionSeperator & "MYTROUBLESSummary"
        Public Const ListMyworkcenterorders As String = List & ActionSeperator & "MYWORKCENTERORDERS"
        Public Const ListMYWORKCENTERORDERSSummary As String = List & ActionSeperator & "MYWORKCENTERORDERSSummary"
        Public Const ListMyworkcentertroubles As String = List & ActionSeperator & "MYWORKCENTERTROUBLES"
        Public Const ListMYWORKCENTERTROUBLESSummary As String = List & ActionSeperator & "MYWORKCENTERTROUBLESSummary"
        Public Const ListMyworkorders As String = List & ActionSeperator & "MYWORKORDERS"
        ''' <summary>
        ''' This suffix is all upper case, so DeriveActionCaption proper-cases it to
        ''' "Myworkorderssummary", while "MYTROUBLESSummary" above is mixed case and goes through
        ''' FormatVariableNameForDisplay instead.
        ''' </summary>
        Public Const ListMyworkorderssummary As String = List & ActionSeperator & "MYWORKORDERSSUMMARY"
        Public Const ListReport As String = List & ActionSeperator & "Report"
        ''' <summary>
        ''' The suffix "Report.Summary" carries its own ".", so this key's text is always ListReport
        ''' followed by ".Summary", whatever ActionSeperator holds; it is still one entry beside
        ''' ListReport.
        ''' </summary>
        Public Const ListReportSummary As String = List & ActionSeperator & "Report.Summary"
        Public Const ListTroubles As String = List & ActionSeperator & "TROUBLES"
        Public Const ListTroubleshistory As String = List & ActionSeperator & "TROUBLESHISTORY"
        Public Const ListTroubleHistoryListSummary As String = List & ActionSeperator & "TroubleHistoryListSummary"
        Public Const ListTroubleListSummary As String = List & ActionSeperator & "TroubleListSummary"
        ''' <summary>
        ''' InsertImport and InsertBeginImport differ only by the BEGIN level, and
        ''' InsertCustomBOOrder and InsertBeginCustomBOOrder form the same pair; GetAllActions
        ''' registers all four separately.
        ''' </summary>
        Public Const InsertTroubleticket As String = Insert & ActionSeperator & "TROUBLETICKET"
        Public Const InsertFromAPI As String = Insert & ActionSeperator & "FromAPI"
        Public Const InsertImport As String = Insert & ActionSeperator & "Import"
        Public Const InsertBeginImport As String = InsertBegin & ActionSeperator & "Import"
        Public Const InsertCustomBOOrder As String = Insert & ActionSeperator & "CustomBOOrder"
        Public Const InsertBeginCustomBOOrder As String = InsertBegin & ActionSeperator & "CustomBOOrder"
        ''' <summary>
        ''' SelectCustomBOOrder completes the CustomBOOrder set with the INSERT, INSERT BEGIN and
        ''' UPDATE keys of the same suffix.
        ''' </summary>
        Public Const SelectCustomBOOrder As String = [Select] & ActionSeperator & "CustomBOOrder"
        Public Const SelectGenerateCustomReportGetData As String = [Select] & ActionSeperator & "GenerateCustomReportGetData"
        ''' <summary>
        ''' UpdateUpdateworkflowmultiple holds UPDATE twice, once from Update and once in its
        ''' upper-case suffix "UPDATEWORKFLOWMULTIPLE"; the same holds for the single variant.
        ''' </summary>
        Public Const UpdateAdjustableonly As String = Update & ActionSeperator & "ADJUSTABLEONLY"
        Public Const UpdateCancelProjectOrders As String = Update & ActionSeperator & "CancelProjectOrders"
        Public Const UpdateCloseProjectOrders As String = Update & ActionSeperator & "CloseProjectOrders"
        Public Const UpdateCustomBOOrder As String = Update & ActionSeperator & "CustomBOOrder"
        Public Const UpdateHeaderonly As String = Update & ActionSeperator & "HEADERONLY"
        Public Const UpdateHoldProjectOrders As String = Update & ActionSeperator & "HoldProjectOrders"
        Public Const UpdatePortalrequestonly As String = Update & ActionSeperator & "PORTALREQUESTONLY"
        Public Const UpdateReleaseProjectOrders As String = Update & ActionSeperator & "ReleaseProjectOrders"
        Public Const UpdateSpCreateWorkFlow As String = Update & ActionSeperator & "SpCreateWorkFlow"
        Public Const UpdateUpdateworkflowmultiple As String = Update & ActionSeperator & "UPDATEWORKFLOWMULTIPLE"
        Public Const UpdateUpdateworkflowsingle As String = Update & ActionSeperator & "UPDATEWORKFLOWSINGLE"
        ''' <summary>
        ''' This key joins its suffix straight to ClassName, so it sits beside INSERT, UPDATE and
        ''' the other basic operations rather than under one of them, and no basic key is a prefix
        ''' of it.
        ''' </summary>
        Public Const FixBilledAssignmentReferenceInRelatedRecords As String = ClassName & ActionSeperator & "FixBilledAssignmentReferenceInRelatedRecords"

        ''' <summary>
        ''' The basic key properties return the constants so that code holding this class as
        ''' IActionBasic, including the Me passed to AddBasicActionsToHashTable in GetAllActions,
        ''' reaches the work order keys. Each getter returns a constant, so every instance gives the
        ''' same values.
        ''' </summary>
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
        ''' Returns ListSummary, which GetAllActions adds only inside its includeSubActions branch,
        ''' so a table built with False lacks the key this property names.
        ''' </summary>
        Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
            Get
                Return ListSummary
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                ' Me.GetType() gives the runtime type, so a class derived from WorkOrderMain
                ' reports its own name here, while its keys, being constants, keep the
                ' WorkOrderMain prefix.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' A new table per call; the caller owns it, and changes to it do not reach later
            ' calls.
            Dim returnHash As New Hashtable
            ' Basic keys go in first, on every call. includeSubActions is handed on, so whatever
            ' it changes for them is decided inside AddBasicActionsToHashTable.
            AddBasic.AddBasicActionsToHashTable(returnHash, Me, includeSubActions)
            If includeSubActions Then
                ' Every sub key goes through AddActionStandard, so all of them get the same access
                ' kinds, unlike SetManagement, which names Default, Add and Update on each line. A
                ' new constant is missing from the table until it gets a line here.
                AddBasic.AddActionStandard(returnHash, ListSummary)
                AddBasic.AddActionStandard(returnHash, ListActivityForOrderPrintout)
                AddBasic.AddActionStandard(returnHash, ListCountMyOrders)
                AddBasic.AddActionStandard(returnHash, ListCountMyTroubles)
                AddBasic.AddActionStandard(returnHash, ListCustomBOLoadAsyncData)
                AddBasic.AddActionStandard(returnHash, ListCustomBOLoadComponents)
                AddBasic.AddActionStandard(returnHash, ListCustomBOLoadNewWorkFlow)
                AddBasic.AddActionStandard(returnHash, ListCustomBOLoadWorkFlow)
                AddBasic.AddActionStandard(returnHash, ListCustomBOSaveWorkFlow)
                AddBasic.AddActionStandard(returnHash, ListGetoneworkorderrecord)
                AddBasic.AddActionStandard(returnHash, ListHistorylist)
                AddBasic.AddActionStandard(returnHash, ListHistoryListSummary)
                AddBasic.AddActionStandard(returnHash, ListHoldlist)
                AddBasic.AddActionStandard(returnHash, ListHoldListSummary)
                AddBasic.AddActionStandard(returnHash, ListHoldtroubles)
                AddBasic.AddActionStandard(returnHash, ListHOLDTROUBLESSummary)
                AddBasic.AddActionStandard(returnHash, ListMycreatedtroubles)
                AddBasic.AddActionStandard(returnHash, ListMYCREATEDTROUBLESSummary)
                AddBasic.AddActionStandard(returnHash, ListMycreatedworkorders)
                AddBasic.AddActionStandard(returnHash, ListMYCREATEDWORKORDERSSummary)
                AddBasic.AddActionStandard(returnHash, ListMytroubles)
                AddBasic.AddActionStandard(returnHash, ListMYTROUBLESSummary)
                AddBasic.AddActionStandard(returnHash, ListMyworkcenterorders)
                AddBasic.AddActionStandard(returnHash, ListMYWORKCENTERORDERSSummary)
                AddBasic.AddActionStandard(returnHash, ListMyworkcentertroubles)
                AddBasic.AddActionStandard(returnHash, ListMYWORKCENTERTROUBLESSummary)
                AddBasic.AddActionStandard(returnHash, ListMyworkorders)
                AddBasic.AddActionStandard(returnHash, ListMyworkorderssummary)
                AddBasic.AddActionStandard(returnHash, ListReport)
                AddBasic.AddActionStandard(returnHash, ListReportSummary)
                AddBasic.AddActionStandard(returnHash, ListTroubles)
                AddBasic.AddActionStandard(returnHash, ListTroubleshistory)
                AddBasic.AddActionStandard(returnHash, ListTroubleHistoryListSummary)
                AddBasic.AddActionStandard(returnHash, ListTroubleListSummary)
                ' A Hashtable keeps no insertion order, so the order of these lines does not
                ' matter to readers of the table.
                AddBasic.AddActionStandard(returnHash, InsertTroubleticket)
                AddBasic.AddActionStandard(returnHash, InsertFromAPI)
                AddBasic.AddActionStandard(returnHash, InsertImport)
                AddBasic.AddActionStandard(returnHash, InsertBeginImport)
                AddBasic.AddActionStandard(returnHash, InsertCustomBOOrder)
                AddBasic.AddActionStandard(returnHash, InsertBeginCustomBOOrder)
                AddBasic.AddActionStandard(returnHash, SelectCustomBOOrder)
                AddBasic.AddActionStandard(returnHash, SelectGenerateCustomReportGetData)
                AddBasic.AddActionStandard(returnHash, UpdateAdjustableonly)
                AddBasic.AddActionStandard(returnHash, UpdateCancelProjectOrders)
                AddBasic.AddActionStandard(returnHash, UpdateCloseProjectOrders)
                AddBasic.AddActionStandard(returnHash, UpdateCustomBOOrder)
                AddBasic.AddActionStandard(returnHash, UpdateHeaderonly)
                AddBasic.AddActionStandard(returnHash, UpdateHoldProjectOrders)
                AddBasic.AddActionStandard(returnHash, UpdatePortalrequestonly)
                AddBasic.AddActionStandard(returnHash, UpdateReleaseProjectOrders)
                AddBasic.AddActionStandard(returnHash, UpdateSpCreateWorkFlow)
                AddBasic.AddActionStandard(returnHash, UpdateUpdateworkflowmultiple)
                AddBasic.AddActionStandard(returnHash, UpdateUpdateworkflowsingle)
                ' The last sub key, and the only one not nested under a basic operation.
                AddBasic.AddActionStandard(returnHash, FixBilledAssignmentReferenceInRelatedRecords)
            End If
            Return returnHash
        End Function
    End Class
End Namespace
