' Serves as the data-access object for work-flow definitions. A work flow is a main row with
' nested time frames, work-centre associations under each time frame, and fields under each work
' centre. ManageCustomActionKey reads the ModelState's ActionKey and sends the call to one Do_
' method. Each Do_ method reads its inputs from the ModelState's HashTable and writes results back
' into it, usually under "DataSet". Insert and update walk a clsWorkFlow tree top-down through the
' shared Store methods. Select rebuilds the tree level by level, and each level depends on the one
' loaded before it.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.WorkOrders
''' <summary>
''' Each Public Shared helper builds its own DAOHelper and SQL command, so outside callers can use
''' them without an instance. The instance path goes only through the action keys handled in
''' ManageCustomActionKey.
''' </summary>
Public Class WorkFlowMain
    Inherits DAOBase

#Region " Properties "
    ''' <summary>
    ''' Holds the clsWorkFlow taken from the HashTable by the most recent insert, update or select.
    ''' Each of those actions overwrites it, so it carries nothing from one action to the next.
    ''' </summary>
    Dim m_WorkFlow As clsWorkFlow
#End Region

#Region " Constructors and Helper "
    Public Sub New()
        ' GetSettings is Shared because Visual Basic does not let an instance member be called
        ' inside the MyBase.New argument, before the object exists.
        MyBase.New(GetSettings())
    End Sub

    ''' <summary>
    ''' Builds the base-class settings. The source schema is WorkFlowMain, and the display names for
    ''' insert/update and list are registered so the base class can find the display definitions.
    ''' </summary>
    Private Shared Function GetSettings() As DAOBase.DAOBaseHelper
        Dim dbSyntax = New DAOBase.DAOBaseHelper("WorkFlowMain", DAOBase.DAOBaseHelper.Options.None)
        dbSyntax.SourceSchema = New Unique.CAIRS.Common.Schema.WorkFlowMain
        dbSyntax.Displays.InsertUpdate = "WorkFlowMain.InsertUpdate"
        dbSyntax.Displays.List = "WorkFlowMain.List"
        Return dbSyntax
    End Function
#End Region

    ''' <summary>
    ''' Dispatches on the exact ActionKey string. The keys use a "WorkFlowMain.VERB[.Detail]" form,
    ''' and the same verb can map to different methods. For example, "WorkFlowMain.LIST" goes to the
    ''' active list, while "WorkFlowMain.LIST.Disabled" goes to the disabled list.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "WorkFlowMain.LIST"
                Do_List(p_modelState)
            Case "WorkFlowMain.LIST.TroubleWorkFlows"
                Do_TroubleList(p_modelState)
            Case "WorkFlowMain.LIST.OrderWorkFlows"
                Do_OrderList(p_modelState)
            Case "WorkFlowMain.LIST.Disabled"
                Do_DisabledList(p_modelState)
            Case "WorkFlowMain.INSERT"
                Do_Insert(p_modelState)
            Case "WorkFlowMain.INSERT.BEGIN"
                Do_InsertBegin(p_modelState)
            Case "WorkFlowMain.UPDATE"
                Do_Update(p_modelState)
            Case "WorkFlowMain.SELECT"
                Do_Select(p_modelState)
            Case "WorkFlowMain.DELETE"
                Do_Delete(p_modelState)
            Case "WorkFlowMain.LIST.InUse"
                Do_CheckForInUse(p_modelState)
            Case "WorkFlowMain.UPDATE.Disable"
                ' The Boolean passed here is written straight into the Disabled column: Disable
                ' writes True and Enable writes False.
                Do_ChangeStatus(p_modelState, True)
            Case "WorkFlowMain.UPDATE.Enable"
                Do_ChangeStatus(p_modelState, False)
            Case "WorkFlowMain.LIST.DataFields"
                Do_ListDataFields(p_modelState)
            Case "WorkFlowMain.LIST.Components"
                Do_ListComponents(p_modelState)
            Case "WorkFlowMain.LIST.TimeFrames"
                Do_ListTimeFrames(p_modelState)
            Case "WorkFlowMain.LIST.WorkCenters"
                Do_ListWorkCenters(p_modelState)
            Case "WorkFlowMain.SELECT.IsWorkFlowDisabled"
                Do_IsWorkFlow_Disabled(p_modelState)
            Case "WorkFlowMain.SELECT.DaysToComplete"
                Do_GetDaysToComplete(p_modelState)
            Case Else
                ' Any key not listed above ends up here. The resource text is formatted with the
                ' offending key, so the error message names the action that was asked for.
                Throw New System.Exception(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub

#Region " Do_XXXX "

    ''' <summary>
    ''' Lists work flows that are not disabled, sorted by name. The search group is sent to the base
    ''' DoList together with the list display and an ORDER BY on WorkFlow_Name.
    ''' </summary>
    Private Sub Do_List(ByVal p_modelState As ModelState)
        Dim o As New Common.Schema.WorkFlowMain
        Dim Master As New Unique.Utilities.Search.Group(SearchOperator.[AND])
        ' The single filter keeps rows whose Disabled value is not True. Do_TroubleList and
        ' Do_OrderList start with the same filter.
        Master.AddItemToSearch(New Unique.Utilities.Search.Item(o.Fn(Common.Schema.WorkFlowMain.Fields.Disabled), "<>", True, DbType.Boolean))

        ' The ORDER BY text begins with a space so it can be joined directly onto the statement
        ' built by DoList.
        DoList(p_modelState, Master, "WorkFlowMain.List", " ORDER BY " & o.Fn(Common.Schema.WorkFlowMain.Fields.WorkFlow_Name))
    End Sub

    ''' <summary>
    ''' Same as Do_List, with a second filter ANDed in that keeps only trouble work flows
    ''' (IsTroubleWorkFlow = True).
    ''' </summary>
    Private Sub Do_TroubleList(ByVal p_modelState As ModelState)
        Dim o As New Common.Schema.WorkFlowMain
        Dim Master As New Unique.Utilities.Search.Group(SearchOperator.[AND])
        Master.AddItemToSearch(New Unique.Utilities.Search.Item(o.Fn(Common.Schema.WorkFlowMain.Fields.Disabled), "<>", True, DbType.Boolean))
        ' Both filters sit in an AND group, so a row must be enabled and flagged as a trouble work
        ' flow to appear.
        Master.AddItemToSearch(New Unique.Utilities.Search.Item(o.Fn(Common.Schema.WorkFlowMain.Fields.IsTroubleWorkFlow), "=", True, DbType.Boolean))
        DoList(p_modelState, Master, "WorkFlowMain.List", " ORDER BY " & o.Fn(Common.Schema.WorkFlowMain.Fields.WorkFlow_Name))
    End Sub

    ''' <summary>
    ''' Counterpart of Do_TroubleList: it returns enabled work flows whose IsTroubleWorkFlow is
    ''' False. Between them, the two lists split the enabled work flows by that flag.
    ''' </summary>
    Private Sub Do_OrderList(ByVal p_modelState As ModelState)
        Dim o As New Common.Schema.WorkFlowMain
        Dim Master As New Unique.Utilities.Search.Group(SearchOperator.[AND])
        Master.AddItemToSearch(New Unique.Utilities.Search.Item(o.Fn(Common.Schema.WorkFlowMain.Fields.Disabled), "<>", True, DbType.Boolean))
        ' The only difference from Do_TroubleList is the comparison value, False instead of True.
        Master.AddItemToSearch(New Unique.Utilities.Search.Item(o.Fn(Common.Schema.WorkFlowMain.Fields.IsTroubleWorkFlow), "=", False, DbType.Boolean))
        DoList(p_modelState, Master, "WorkFlowMain.List", " ORDER BY " & o.Fn(Common.Schema.WorkFlowMain.Fields.WorkFlow_Name))
    End Sub

    ''' <summary>
    ''' Returns the time-frame rows of one work flow as a DataSet. The "GUID" key in the HashTable
    ''' holds that work flow's GUID.
    ''' </summary>
    Private Sub Do_ListTimeFrames(ByVal p_modelState As ModelState)
        Dim o As New Common.Schema.WorkFlowTimeFrame
        Dim wfGUID As Guid = Guid.Empty
        Dim MasterSearchGroup As New Unique.Utilities.Search.Group()
        ' With no "GUID" key, the search group stays empty and no work-flow filter is added before
        ' the display data is built.
        If p_modelState.HashTable.Contains("GUID") Then
            wfGUID = CType(p_modelState.HashTable("GUID"), Guid)
            MasterSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(o.Fn(Common.Schema.WorkFlowTimeFrame.Fields.WorkFlowGUID), _
            "=", wfGUID, DbType.Guid))
        End If

        Dim dtH As New DisplayBuilderHelper
        ' Data comes from the "WorkFlowMain.List.TimeFrames" display, filtered by m_UserPrivs as
        ' well as the search group.
        Dim myDs As DataSet = dtH.BuildDisplayDataByUserPrivileges("WorkFlowMain.List.TimeFrames", m_UserPrivs, MasterSearchGroup)

        ' Setting a Hashtable item through its indexer already adds a missing key. This
        ' Contains/Add branch therefore gives the same result as the single assignment used in
        ' Do_DisabledList.
        If p_modelState.HashTable.Contains("DataSet") Then
            p_modelState.HashTable("DataSet") = myDs
        Else
            p_modelState.HashTable.Add("DataSet", myDs)
        End If
    End Sub

    ''' <summary>
    ''' Returns the work centres of one time frame of one work flow. The "GUID" key gives the work
    ''' flow, and a second key named after the view's Time_Frame column gives the time frame.
    ''' </summary>
    Private Sub Do_ListWorkCenters(ByVal p_modelState As ModelState)
        Dim o As New Common.Schema.View.WorkFlowWorkCenterView
        Dim wfGUID As Guid = Guid.Empty
        Dim TimeFrame As Byte = 0
        Dim MasterSearchGroup As New Unique.Utilities.Search.Group()
        ' The work-flow GUID and the time frame are only read and filtered on together. Without
        ' "GUID", neither filter is added.
        If p_modelState.HashTable.Contains("GUID") Then
            wfGUID = CType(p_modelState.HashTable("GUID"), Guid)
            ' The time frame is read from the key named by the view's Time_Frame column. If that
            ' key is missing, the Hashtable gives Nothing and CType turns it into 0, so the filter
            ' silently becomes time frame 0.
            TimeFrame = CType(p_modelState.HashTable(o.Fn(Common.Schema.View.WorkFlowWorkCenterView.Fields.Time_Frame)), Byte)
            MasterSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(o.Fn(Common.Schema.View.WorkFlowWorkCenterView.Fields.WorkFlowGUID), _
            "=", wfGUID, DbType.Guid))
            MasterSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(o.Fn(Common.Schema.View.WorkFlowWorkCenterView.Fields.Time_Frame), _
            "=", TimeFrame, DbType.Byte))
        End If

        Dim myDs As DataSet
        ' The same "GUID" test picks the builder. With a GUID, filtered data is built. Without
        ' one, BuildDisplaySchemaByUserPrivileges is called with the ModelState and the display
        ' name, and no search group is passed.
        If p_modelState.HashTable.Contains("GUID") Then
            Dim dtH As New DisplayBuilderHelper
            myDs = dtH.BuildDisplayDataByUserPrivileges("WorkFlowMain.List.WorkCenters", m_UserPrivs, MasterSearchGroup)
        Else
            Dim dtH As New DisplayBuilderHelper
            ' This branch does not pass MasterSearchGroup, unlike the matching branches in
            ' Do_ListComponents and Do_ListDataFields.
            myDs = dtH.BuildDisplaySchemaByUserPrivileges(p_modelState, "WorkFlowMain.List.WorkCenters", m_UserPrivs)

        End If
        If p_modelState.HashTable.Contains("DataSet") Then
            p_modelState.HashTable("DataSet") = myDs
        Else
            p_modelState.HashTable.Add("DataSet", myDs)
        End If
    End Sub

    ''' <summary>
    ''' Returns the component rows attached to one work-centre association. Here the "GUID" key
    ''' holds the association's GUID, not the work flow's, because it is compared against
    ''' WorkFlowWorkCenterAssocGUID.
    ''' </summary>
    Private Sub Do_ListComponents(ByVal p_modelState As ModelState)
        Dim o As New Common.Schema.WorkFlowComponentAssociation
        Dim wfGUID As Guid = Guid.Empty
        Dim TimeFrame As Byte = 0
        Dim WorkCenter As Guid = Guid.Empty
        Dim MasterSearchGroup As New Unique.Utilities.Search.Group()
        ' When the key is present, the filter is on WorkFlowWorkCenterAssocGUID. The wfGUID and
        ' TimeFrame locals above are never assigned or used.
        If p_modelState.HashTable.Contains("GUID") Then
            WorkCenter = CType(p_modelState.HashTable("GUID"), Guid)
            MasterSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(o.Fn(Common.Schema.WorkFlowComponentAssociation.Fields.WorkFlowWorkCenterAssocGUID), _
            "=", WorkCenter, DbType.Guid))
        End If

        Dim myDs As DataSet
        If p_modelState.HashTable.Contains("GUID") Then
            Dim dtH As New DisplayBuilderHelper
            ' The sort column is the literal name Position and is not taken from the schema
            ' object, so it depends on the display query exposing a column with exactly that name.
            Dim OrderByClause As String = " ORDER BY Position "
            myDs = dtH.BuildDisplayDataByUserPrivileges("WorkFlowMain.List.Components", m_UserPrivs, MasterSearchGroup, OrderByClause)
        Else
            Dim dtH As New DisplayBuilderHelper
            ' Without a GUID, the schema builder still receives the search group, which is empty
            ' at this point.
            myDs = dtH.BuildDisplaySchemaByUserPrivileges(p_modelState, "WorkFlowMain.List.Components", m_UserPrivs, MasterSearchGroup)
        End If
        If p_modelState.HashTable.Contains("DataSet") Then
            p_modelState.HashTable("DataSet") = myDs
        Else
            p_modelState.HashTable.Add("DataSet", myDs)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as Do_ListComponents, but reads the data-fields view. The "GUID" key again
    ''' holds a work-centre association GUID, and rows are ordered by Position.
    ''' </summary>
    Private Sub Do_ListDataFields(ByVal p_modelState As ModelState)
        Dim o As New Common.Schema.View.WorkFlowDataFieldsView
        Dim wfGUID As Guid = Guid.Empty
        Dim TimeFrame As Byte = 0
        Dim WorkCenter As Guid = Guid.Empty
        Dim MasterSearchGroup As New Unique.Utilities.Search.Group()
        ' The filter compares the view's WorkFlowWorkCenterAssocGUID with the supplied GUID. Only
        ' the WorkCenter local is used.
        If p_modelState.HashTable.Contains("GUID") Then
            WorkCenter = CType(p_modelState.HashTable("GUID"), Guid)
            MasterSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(o.Fn(Common.Schema.View.WorkFlowDataFieldsView.Fields.WorkFlowWorkCenterAssocGUID), _
            "=", WorkCenter, DbType.Guid))
        End If

        Dim myDs As DataSet
        If p_modelState.HashTable.Contains("GUID") Then
            Dim dtH As New DisplayBuilderHelper
            ' As in Do_ListComponents, the literal Position column sets the order in which fields
            ' are shown within the work centre.
            Dim OrderByClause As String = " ORDER BY Position "
            myDs = dtH.BuildDisplayDataByUserPrivileges("WorkFlowMain.List.DataFields", m_UserPrivs, MasterSearchGroup, OrderByClause)
        Else
            Dim dtH As New DisplayBuilderHelper
            myDs = dtH.BuildDisplaySchemaByUserPrivileges(p_modelState, "WorkFlowMain.List.DataFields", m_UserPrivs, MasterSearchGroup)
        End If
        If p_modelState.HashTable.Contains("DataSet") Then
            p_modelState.HashTable("DataSet") = myDs
        Else
            p_modelState.HashTable.Add("DataSet", myDs)
        End If
    End Sub

    ''' <summary>
    ''' Lists only work flows whose Disabled value equals True. It calls the display builder
    ''' directly instead of DoList, so no ORDER BY clause is added.
    ''' </summary>
    Private Sub Do_DisabledList(ByVal p_modelState As ModelState)
        Dim dbhelper As New DisplayBuilderHelper
        Dim o As New Common.Schema.WorkFlowMain
        Dim Master As New Unique.Utilities.Search.Group(SearchOperator.[AND])

        ' This "=" True test is the complement of the "<>" True filter in Do_List, so every row
        ' falls into exactly one of the two lists.
        Master.AddItemToSearch(New Unique.Utilities.Search.Item(o.Fn(Common.Schema.WorkFlowMain.Fields.Disabled), "=", True, DbType.Boolean))
        Dim ds As DataSet
        ds = dbhelper.BuildDisplayDataByUserPrivileges("WorkFlowMain.List", m_UserPrivs, Master)

        ' Assigning through the indexer adds the "DataSet" key if it is missing and replaces it
        ' otherwise.
        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Reads the Disabled value of one work flow and returns it under the key "IsAvailable". A
    ''' value of True there therefore means the work flow is disabled.
    ''' </summary>
    Private Sub Do_IsWorkFlow_Disabled(ByVal p_modelState As ModelState)
        ' The "GUID" key must hold a boxed Guid. CType throws if it holds another type, and a
        ' missing key gives Guid.Empty.
        Dim WorkFlowGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim dbhelper As New DisplayBuilderHelper
        Dim o As New Common.Schema.WorkFlowMain
        Dim disabled As String = o.Fn(Common.Schema.WorkFlowMain.Fields.Disabled)

        ' The column name in this search item is the literal "GUID", not a value from the schema
        ' object.
        Dim searchItem As New Search.Item("GUID", "=", WorkFlowGUID, DbType.Guid)
        Dim dt As DataTable
        dt = DoSelectWithoutDisplay(o.TableName, searchItem, True)

        ' Rows(0) throws IndexOutOfRangeException when no row matches the GUID. The raw column
        ' value, possibly DBNull, is stored as it stands.
        p_modelState.HashTable("IsAvailable") = dt.Rows(0).Item(disabled)

    End Sub

    ''' <summary>
    ''' Prepares an insert form. Only the InsertUpdate display's schema, built under the user's
    ''' privileges, is put under "DataSet", and no rows are read.
    ''' </summary>
    Private Sub Do_InsertBegin(ByVal p_modelState As ModelState)
        Dim dbHelper As New DisplayBuilderHelper
        'Get the BasicDS
        Dim ds As DataSet = dbHelper.BuildDisplaySchemaByUserPrivileges(p_modelState, "WorkFlowMain.InsertUpdate", m_UserPrivs)
        p_modelState.HashTable("DataSet") = ds

    End Sub
    ''' <summary>
    ''' Saves a new work flow from the clsWorkFlow under "WorkFlowClass". It writes the main row
    ''' first, then each time frame, then each of that frame's work centres, then each of that work
    ''' centre's fields. This is the same nesting that Do_Select reads back.
    ''' </summary>
    Private Sub Do_Insert(ByVal p_modelState As ModelState)

        ' A missing key gives Nothing, and the TimeFrames access below then throws
        ' NullReferenceException.
        m_WorkFlow = CType(p_modelState.HashTable("WorkFlowClass"), clsWorkFlow)

        ' StoreWorkFlowMain always writes Disabled as False, so a newly inserted work flow starts
        ' enabled whatever the object holds.
        StoreWorkFlowMain(m_WorkFlow)

        'Insert the WorkFlowTimeFrames
        If m_WorkFlow.TimeFrames.Count > 0 Then
            ' Each child object must already carry the parent keys it needs (WorkFlowGUID,
            ' Time_Frame, WorkCenterGUID). The Store methods read those values from the child and
            ' do not receive the parent.
            For Each wftf As clsWorkFlowTimeFrame In m_WorkFlow.TimeFrames

                StoreWorkFlowTimeFrames(wftf)

                'Insert the WorkFlowWorkCenters
                If wftf.WorkCenters.Count > 0 Then
                    For Each WFWC As clsWorkFlowWorkCenterAssoc In wftf.WorkCenters

                        ' Every call gives the association row a fresh GUID from Guid.NewGuid, so
                        ' the object's own GUID, if it has one, is not written.
                        StoreWorkFlowWorkCenters(WFWC)
                        If WFWC.WorkFlowFields.Count > 0 Then

                            For Each wff As clsWorkFlowField In WFWC.WorkFlowFields
                                ' Each Store call opens its own DAOHelper, and no transaction
                                ' covers the loop. A failure part-way leaves the rows already
                                ' written in place.
                                StoreWorkFlowFields(wff)
                            Next

                        End If

                    Next

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Replaces a work flow's children. Fields, work centres and time frames are deleted in that
    ''' order, which reverses the nesting Do_Insert writes. The main row is then updated in place,
    ''' and the whole tree is inserted again from the object.
    ''' </summary>
    Private Sub Do_Update(ByVal p_modelState As ModelState)
        ''Store the updated  WorkFlow

        m_WorkFlow = CType(p_modelState.HashTable("WorkFlowClass"), clsWorkFlow)

        'Delete all current records associated with this WorkFlow
        'then will run updates of current records and insert of new
        DeleteWorkFlowFields(m_WorkFlow.GUID)
        ' The GUID passed to each delete is the work flow's GUID. Each delete method compares it
        ' with the WorkFlowGUID column of its own table.
        DeleteWorkFlowWorkCenters(m_WorkFlow.GUID)
        DeleteWorkFlowTimeFrames(m_WorkFlow.GUID)

        'Update WorkFlowMain record
        UpdateWorkFlowMain(m_WorkFlow)

        'Insert the WorkFlowTimeFrames
        If m_WorkFlow.TimeFrames.Count > 0 Then
            ' This loop is the same as the one in Do_Insert. Because work-centre rows are
            ' re-created through StoreWorkFlowWorkCenters, each save gives every association a new
            ' GUID.
            For Each wftf As clsWorkFlowTimeFrame In m_WorkFlow.TimeFrames

                StoreWorkFlowTimeFrames(wftf)

                'Insert the WorkFlowWorkCenters
                If wftf.WorkCenters.Count > 0 Then
                    For Each WFWC As clsWorkFlowWorkCenterAssoc In wftf.WorkCenters

                        ' Rows in other tables that point to an association GUID, such as the
                        ' component rows read by Do_ListComponents, are not touched here.
                        StoreWorkFlowWorkCenters(WFWC)
                        If WFWC.WorkFlowFields.Count > 0 Then

                            For Each wff As clsWorkFlowField In WFWC.WorkFlowFields
                                StoreWorkFlowFields(wff)
                            Next

                        End If

                    Next

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Fills the clsWorkFlow stored under "WorkFlowClass" from the database. Only its GUID needs to
    ''' be set beforehand, and the filled object is written back under the same key.
    ''' </summary>
    Private Sub Do_Select(ByVal p_ModelState As ModelState)
        m_WorkFlow = CType(p_ModelState.HashTable("WorkFlowClass"), clsWorkFlow)
        ' The calls must run in this order. Time frames must exist before work centres can be
        ' loaded for each one, and work centres before their fields. Each Set method walks the
        ' collections filled by the call before it.
        SetWorkFlowMain(m_WorkFlow)
        ' The Set methods add to the object's collections without clearing them first. Calling
        ' Do_Select on an object that already holds time frames therefore appends a second copy.
        SetWorkFlowTimeFrames(m_WorkFlow)
        SetWorkFlowWorkCenters(m_WorkFlow)
        SetWorkFlowFields(m_WorkFlow)
        ' The same object reference is stored back. Assigning through the indexer also adds the
        ' key if it was removed meanwhile.
        p_ModelState.HashTable("WorkFlowClass") = m_WorkFlow
    End Sub

    ''' <summary>
    ''' Returns the DaysToCompletion of one work flow as an Integer under "DaysToCompletion". The
    ''' GUID is read from the "WorkFlowGUID" key, not "GUID".
    ''' </summary>
    Private Sub Do_GetDaysToComplete(ByVal p_ModelState As ModelState)
        Dim myWorkFlowMain As New Common.Schema.WorkFlowMain
        Dim WorkFlowGuid As Guid = CType(p_ModelState.HashTable("WorkFlowGUID"), Guid)
        Dim wfM As DataTable = GetWorkFlowMain(WorkFlowGuid)
        ' The column is looked up by the enum member's name through ToString, not through the
        ' schema object used elsewhere. Rows(0) throws when the GUID matches no row.
        Dim dayToComplete As Integer = CType(wfM.Rows(0).Item(Common.Schema.WorkFlowMain.Fields.DaysToCompletion.ToString), Integer)

        p_ModelState.HashTable("DaysToCompletion") = dayToComplete
    End Sub


#Region " Get Methods "
    ''' <summary>
    ''' Copies the main-row columns into the object. The parameter named m_WorkFlow hides the class
    ''' field, so every reference inside this method means the argument.
    ''' </summary>
    Private Sub SetWorkFlowMain(ByVal m_WorkFlow As clsWorkFlow)
        Dim wf As New Common.Schema.WorkFlowMain
        Dim dtWorkFlow As DataTable = GetWorkFlowMain(m_WorkFlow.GUID)

        With m_WorkFlow
            ' Assigning GUID from the row changes nothing in value, because the row was found by
            ' that same GUID. A missing row makes Rows(0) throw before any property is set.
            .GUID = CType(dtWorkFlow.Rows(0).Item(wf.Fn(Common.Schema.WorkFlowMain.Fields.GUID)), Guid)
            m_WorkFlow.WorkFlow_Name = CStr(dtWorkFlow.Rows(0).Item(wf.Fn(Common.Schema.WorkFlowMain.Fields.WorkFlow_Name)))
            m_WorkFlow.IsTroubleWorkFlow = CBool(dtWorkFlow.Rows(0).Item(wf.Fn(Common.Schema.WorkFlowMain.Fields.IsTroubleWorkFlow)))
            m_WorkFlow.DaysToCompletion = CInt(dtWorkFlow.Rows(0).Item(wf.Fn(Common.Schema.WorkFlowMain.Fields.DaysToCompletion)))
        End With
    End Sub
    ''' <summary>
    ''' Returns the first table of the DataSet from the shared GetWorkFlow, which holds the rows
    ''' whose GUID equals the argument.
    ''' </summary>
    Private Function GetWorkFlowMain(ByVal p_GUID As Guid) As DataTable
        Dim myDs As DataSet = GetWorkFlow(p_GUID)
        Dim dtWorkFlowMain As DataTable = myDs.Tables(0)
        Return dtWorkFlowMain
    End Function

    ''' <summary>
    ''' Builds one clsWorkFlowTimeFrame per row of the time-frame table for this work flow. Each one
    ''' is built from the row's WorkFlowGUID and Time_Frame columns.
    ''' </summary>
    Private Sub SetWorkFlowTimeFrames(ByVal m_WorkFlow As clsWorkFlow)
        Dim wftf As New Common.Schema.WorkFlowTimeFrame

        Dim dtTimeFrames As DataTable = GetWorkFlowTimeFrame(m_WorkFlow.GUID)
        ' The query behind GetWorkFlowTimeFrame has no ORDER BY, so the order of TimeFrames
        ' follows whatever order the database returns.
        For Each dr As DataRow In dtTimeFrames.Rows
            Dim TimeFrame As New clsWorkFlowTimeFrame(CType(dr.Item(wftf.Fn(Common.Schema.WorkFlowTimeFrame.Fields.WorkFlowGUID)), Guid), _
                CByte(dr.Item(wftf.Fn(Common.Schema.WorkFlowTimeFrame.Fields.Time_Frame))))
            m_WorkFlow.TimeFrames.Add(TimeFrame)
        Next
    End Sub
    Private Function GetWorkFlowTimeFrame(ByVal p_WorkFlowGUID As Guid) As DataTable
        Dim myDs As DataSet = GetWorkFlowTimeFrames(p_WorkFlowGUID)
        Dim dtWorkFlowTimeFrames As DataTable = myDs.Tables(0)
        Return dtWorkFlowTimeFrames
    End Function

    ''' <summary>
    ''' For every time frame already loaded, reads that frame's work-centre rows. Each row becomes a
    ''' clsWorkFlowWorkCenterAssoc added to that frame's WorkCenters.
    ''' </summary>
    Private Sub SetWorkFlowWorkCenters(ByVal m_WorkFlow As clsWorkFlow)
        Dim wfwca As New Common.Schema.WorkFlowWorkCenterAssociation
        Dim dtWorkCenters As DataTable
        For Each tf As clsWorkFlowTimeFrame In m_WorkFlow.TimeFrames
            ' Rows come back ordered by PositionInTimeFrame, so WorkCenters keeps the stored
            ' position order within the frame.
            dtWorkCenters = GetWorkCenters(m_WorkFlow.GUID, tf.Time_Frame)
            For Each dr As DataRow In dtWorkCenters.Rows
                ' The association is built from the work flow's GUID, the row's WorkCenterGUID and
                ' Time_Frame. The row's own association GUID is not copied into the object.
                Dim WorkCenter As New clsWorkFlowWorkCenterAssoc(m_WorkFlow.GUID, _
                CType(dr.Item(wfwca.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID)), Guid), _
                CByte(dr.Item(wfwca.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.Time_Frame))))
                ' CByte and CBool throw InvalidCastException on DBNull, so both
                ' PositionInTimeFrame and Optional_Stop must be non-null in the stored rows.
                WorkCenter.PositionInTimeFrame = CByte(dr.Item(wfwca.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame)))
                WorkCenter.Optional_Stop = CBool(dr.Item(wfwca.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.Optional_Stop)))
                tf.WorkCenters.Add(WorkCenter)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns the first table of GetWorkFlowWorkCentersByTimeFrame for one work flow and one time
    ''' frame.
    ''' </summary>
    Private Function GetWorkCenters(ByVal p_WorkFlowGUID As Guid, ByVal p_TimeFrame As Byte) As DataTable
        Dim myDs As DataSet = GetWorkFlowWorkCentersByTimeFrame(p_WorkFlowGUID, p_TimeFrame)
        Dim dtWorkCenters As DataTable = myDs.Tables(0)
        Return dtWorkCenters
    End Function

    ''' <summary>
    ''' Third loading pass: for each work centre in each time frame, reads its field rows ordered by
    ''' Position. Each row becomes a clsWorkFlowField added to that work centre.
    ''' </summary>
    Private Sub SetWorkFlowFields(ByVal m_WorkFlow As clsWorkFlow)
        Dim wff As New Common.Schema.WorkFlowFieldOld
        Dim dtWorkFields As DataTable
        For Each tf As clsWorkFlowTimeFrame In m_WorkFlow.TimeFrames
            For Each wfwca As clsWorkFlowWorkCenterAssoc In tf.WorkCenters
                ' This calls the private three-argument GetWorkFlowFields overload. Unlike the
                ' shared one-argument overload, it does not exclude IsDataGroup rows.
                dtWorkFields = GetWorkFlowFields(m_WorkFlow.GUID, tf.Time_Frame, wfwca.WorkCenterGUID)
                For Each dr As DataRow In dtWorkFields.Rows
                    Dim newWorkFlowField As New clsWorkFlowField(m_WorkFlow.GUID, _
                    CType(dr.Item(wff.Fn(Common.Schema.WorkFlowFieldOld.Fields.WorkCenterGUID)), Guid), _
                    CByte(dr.Item(wff.Fn(Common.Schema.WorkFlowFieldOld.Fields.Time_Frame))))
                    newWorkFlowField.Field_Name = CStr(dr.Item(wff.Fn(Common.Schema.WorkFlowFieldOld.Fields.Field_Name)))
                    newWorkFlowField.Table_Name = CStr(dr.Item(wff.Fn(Common.Schema.WorkFlowFieldOld.Fields.Table_Name)))
                    newWorkFlowField.IsOptional = CBool(dr.Item(wff.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsOptional)))
                    newWorkFlowField.Position = CInt(dr.Item(wff.Fn(Common.Schema.WorkFlowFieldOld.Fields.Position)))
                    newWorkFlowField.IsComponent = CBool(dr.Item(wff.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsComponent)))
                    newWorkFlowField.IsDataGroup = CBool(dr.Item(wff.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsDataGroup)))
                    newWorkFlowField.IsInGroup = CBool(dr.Item(wff.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsInGroup)))
                    ' DisplayName is the only column here checked for DBNull, and a null becomes
                    ' "". All the other columns are converted directly and throw
                    ' InvalidCastException if null. A later Do_Update then stores "" in place of
                    ' the original NULL.
                    If dr.Item(wff.Fn(Common.Schema.WorkFlowFieldOld.Fields.DisplayName)) IsNot DBNull.Value Then
                        newWorkFlowField.DisplayName = CStr(dr.Item(wff.Fn(Common.Schema.WorkFlowFieldOld.Fields.DisplayName)))
                    Else
                        newWorkFlowField.DisplayName = ""
                    End If
                    ' Fields are appended in Position order, so the list order matches what
                    ' StoreWorkFlowFields writes back on update.
                    wfwca.WorkFlowFields.Add(newWorkFlowField)
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns the first table of GetWorkFlowFieldsByWorkCenter for one work flow, time frame and
    ''' work centre.
    ''' </summary>
    Private Function GetWorkFlowFields(ByVal p_WorkFlowGUID As Guid, ByVal p_TimeFrame As Byte, ByVal p_WorkCenterGUID As Guid) As DataTable
        Dim myDs As DataSet = GetWorkFlowFieldsByWorkCenter(p_WorkFlowGUID, p_TimeFrame, p_WorkCenterGUID)
        Dim dtWorkFields As DataTable = myDs.Tables(0)
        Return dtWorkFields

    End Function

    ''' <summary>
    ''' Builds, without running it, a command that selects all WorkFlowSiteAssoc rows whose SiteGUID
    ''' equals the given site. The caller supplies the DAOHelper that builds the command.
    ''' </summary>
    Private Function GetWorkFlowSiteAssocCommand(ByVal doHelper As DAO.DAOHelper, ByVal siteGUID As Guid) As System.Data.Common.DbCommand
        Dim schema As New Unique.CAIRS.Common.Schema.WorkFlowSiteAssoc()
        Dim dac As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

        dac.AddRawSQLText("SELECT " & schema.TableName & ".*")
        dac.AddRawSQLText(" FROM " & schema.TableName)
        dac.AddRawSQLText(" WHERE ")
        ' The SiteGUID column is written twice through Fn, once with True and once with False, and
        ' the site GUID goes in as a Guid-typed value.
        dac.AddSQLExpression(schema.Fn(Unique.CAIRS.Common.Schema.WorkFlowSiteAssoc.Fields.SiteGUID, True), _
                                            "=", _
                                            schema.Fn(Unique.CAIRS.Common.Schema.WorkFlowSiteAssoc.Fields.SiteGUID, False), _
                                            siteGUID, _
                                             System.Data.DbType.Guid, True)
        Return dac.BuildDbCommand(True)
    End Function

#End Region

    ''' <summary>
    ''' Reports whether any work order uses the work flow given under "WorkFlowGUID", storing a
    ''' Boolean under "IsAssigned".
    ''' </summary>
    Private Sub Do_CheckForInUse(ByVal p_modelSTate As ModelState)
        Dim WorkFlowGuid As Guid = CType(p_modelSTate.HashTable("WorkFlowGUID"), Guid)
        ' Hashtable.Add throws ArgumentException if "IsAssigned" is already present, so the
        ' ModelState must not carry that key from an earlier call.
        p_modelSTate.HashTable.Add("IsAssigned", IsAnyWorkOrderAssoc(WorkFlowGuid))

    End Sub
    ''' <summary>
    ''' Deletes a work flow's main row only if no work order refers to it. The "GUID" value is
    ''' turned to text and parsed again, so it may be either a Guid or its string form.
    ''' </summary>
    Private Sub Do_Delete(ByVal p_modelState As ModelState)
        ' New Guid throws FormatException for text that is not a GUID, and a missing key makes
        ' ToString throw NullReferenceException.
        Dim workFlowGUID As Guid = New Guid(p_modelState.HashTable.Item("GUID").ToString)

        ' A work flow still in use is reported through ModelState.Exception rather than a thrown
        ' exception, and the method returns before any SQL runs.
        If IsAnyWorkOrderAssoc(workFlowGUID) = True Then
            p_modelState.Exception = New Unique.Utilities.UniqueException("Work Flow assigned to Work Order, can not DELETE")
            Return
        End If
        Dim doHelper As DAOHelper
        Dim myWorkFlow As New Common.Schema.WorkFlowMain
        Dim ds As New DataSet
        Dim myadapter As Data.Common.DbDataAdapter
        Dim RowsAffected As Integer
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        myadapter = doHelper.GetAdapterWithCommandBuilder()
        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection
        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.AddRawSQLText("DELETE ")
        ' Only the WorkFlowMain row is targeted. The time-frame, work-centre and field rows for
        ' this GUID are not deleted here.
        dah.AddRawSQLText(" FROM " & myWorkFlow.TableName)
        dah.AddRawSQLText(" WHERE " & myWorkFlow.TableName & "." & myWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.GUID))
        dah.AddRawSQLText(" = '" & workFlowGUID.ToString & "'")
        myadapter.SelectCommand = dah.BuildDbCommand(True)

        myadapter.SelectCommand.Connection = dbconn

        ' The DELETE text is assigned to the adapter's SelectCommand and run through Fill. Fill
        ' opens the closed connection itself and closes it again afterwards.
        RowsAffected = myadapter.Fill(ds)
    End Sub

    ''' <summary>
    ''' Sets the Disabled column of one work flow to the given Boolean. ManageCustomActionKey passes
    ''' True for the Disable key and False for the Enable key.
    ''' </summary>
    Private Sub Do_ChangeStatus(ByVal p_modelState As ModelState, ByVal status As Boolean)
        Dim doHelper As DAOHelper
        Dim myWorkFlow As New Common.Schema.WorkFlowMain
        Dim ds As New DataSet
        Dim myadapter As Data.Common.DbDataAdapter
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        myadapter = doHelper.GetAdapterWithCommandBuilder()
        ' The GUID is parsed from the value's text, so a boxed Guid or a GUID string both work.
        ' Other input throws FormatException.
        Dim workFlowGUID As Guid = _
            New Guid(p_modelState.HashTable.Item("GUID").ToString)

        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection
        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

        dah.CreateRawSQLText("UPDATE " & myWorkFlow.TableName & " SET ")
        dah.AddRawSQLText(myWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.Disabled) & " = ")
        ' The new value goes in as a parameter and is not joined into the SQL text, unlike the
        ' WHERE clauses built with string concatenation elsewhere in this file.
        dah.AddSQLParameter(myWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.Disabled), status, DbType.Boolean)
        dah.AddRawSQLText(" WHERE " & myWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.GUID, True) & " = ")
        dah.AddSQLParameter(myWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.GUID), workFlowGUID, DbType.Guid)
        Dim myCmd = dah.BuildDbCommand(True)
        ' ExecuteScalar runs the UPDATE and its result is discarded. The number of rows changed is
        ' not checked, so an unknown GUID passes silently.
        Dim result As Object = doHelper.DB.ExecuteScalar(myCmd)
    End Sub


#End Region

#Region " Utilities "

    ''' <summary>
    ''' Returns True when at least one WorkOrderMain row has the given WorkFlowGUID. It reads every
    ''' matching row in full and then tests only whether the first table has any rows.
    ''' </summary>
    Private Function IsAnyWorkOrderAssoc(ByVal p_wfGUID As Guid) As Boolean
        Dim doHelper As DAOHelper
        Dim mySchema As New Common.Schema.WorkOrderMain
        Dim myDs As New DataSet
        Dim myAdapter As Data.Common.DbDataAdapter
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        myAdapter = doHelper.GetAdapterWithCommandBuilder()

        Dim dbConn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection
        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.AddRawSQLText("SELECT " & mySchema.TableName & ".* ")
        dah.AddRawSQLText(" FROM " & mySchema.TableName)
        ' The GUID is placed in quotes as text in the SQL. Guid.ToString gives the standard
        ' hyphenated form, for example "xxxxxxxx-xxxx-xxxx-xxxx-xxxxxxxxxxxx".
        dah.AddRawSQLText(" WHERE " & mySchema.TableName & "." & mySchema.Fn(Common.Schema.WorkOrderMain.Fields.WorkFlowGUID))
        dah.AddRawSQLText(" = '" & p_wfGUID.ToString & "'")
        myAdapter.SelectCommand = dah.BuildDbCommand(True)

        myAdapter.SelectCommand.Connection = dbConn

        myAdapter.Fill(myDs)
        ' Fill always creates at least one table for a SELECT, even with no rows, so Tables(0)
        ' exists and a zero count gives False.
        If myDs.Tables(0).Rows.Count > 0 Then Return True

        Return False

    End Function

    ''' <summary>
    ''' Returns the smallest Time_Frame in the work-centre association table for the work flow, not
    ''' in the time-frame table. For example, work centres in frames 3, 1 and 2 give 1.
    ''' </summary>
    Public Shared Function GetMinTimeFrame(ByVal p_workFlowGUID As Guid) As Integer
        Dim doHelper As DAOHelper
        Dim myWFWCA As New Common.Schema.WorkFlowWorkCenterAssociation
        Dim myadapter As Data.Common.DbDataAdapter
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        myadapter = doHelper.GetAdapterWithCommandBuilder()

        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection
        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        ' Only Min of the column is selected, so ExecuteScalar returns one value: the minimum, or
        ' NULL when no rows match.
        dah.AddRawSQLText("SELECT Min(" & myWFWCA.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.Time_Frame) & ")")
        dah.AddRawSQLText(" FROM " & myWFWCA.TableName)
        dah.AddRawSQLText(" WHERE " & myWFWCA.TableName & "." & myWFWCA.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID))
        dah.AddRawSQLText(" = '" & p_workFlowGUID.ToString & "'")
        Dim myCmd As System.Data.Common.DbCommand = dah.BuildDbCommand(True)

        Dim i As Integer
        ' A failed query is passed on to the caller. With no work-centre rows Min returns NULL,
        ' and 0 is returned as before: there is no time frame to start in.
        Try
            Dim result As Object = doHelper.DB.ExecuteScalar(myCmd)
            If result Is Nothing OrElse result Is DBNull.Value Then
                Return 0
            End If
            i = CInt(result)
        Catch ex As Exception
            Throw
        End Try

        Return i

    End Function

    ''' <summary>
    ''' Reads the full WorkFlowMain row for one GUID into a new DataSet. Callers in this class take
    ''' Tables(0) and index Rows(0) from it.
    ''' </summary>
    Public Shared Function GetWorkFlow(ByVal p_workFlowGUID As Guid) As DataSet

        Dim doHelper As DAOHelper
        Dim myWorkFlow As New Common.Schema.WorkFlowMain
        Dim myDS As New DataSet
        Dim myadapter As Data.Common.DbDataAdapter
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        myadapter = doHelper.GetAdapterWithCommandBuilder()

        ' The connection is created closed. It is only attached to the SelectCommand, and Fill
        ' opens and closes it around the query.
        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection
        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.AddRawSQLText("SELECT " & myWorkFlow.TableName & ".* ")
        dah.AddRawSQLText(" FROM " & myWorkFlow.TableName)
        dah.AddRawSQLText(" WHERE " & myWorkFlow.TableName & "." & myWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.GUID))
        dah.AddRawSQLText(" = '" & p_workFlowGUID.ToString & "'")
        myadapter.SelectCommand = dah.BuildDbCommand(True)

        myadapter.SelectCommand.Connection = dbconn

        ' A GUID with no row still yields an empty Tables(0). Callers that index Rows(0) throw in
        ' that case.
        myadapter.Fill(myDS)
        Return myDS
    End Function

    ''' <summary>
    ''' Returns every work-centre association row of a work flow across all time frames, unsorted.
    ''' It uses ExecuteDataSet rather than an adapter and connection.
    ''' </summary>
    Public Shared Function GetWorkFlowWorkCenters(ByVal p_workFlowGUID As Guid) As DataSet
        Dim doHelper As DAOHelper
        Dim myWorkFlowWorkCenters As New Common.Schema.WorkFlowWorkCenterAssociation
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.AddRawSQLText("SELECT " & myWorkFlowWorkCenters.TableName & ".* ")
        dah.AddRawSQLText(" FROM " & myWorkFlowWorkCenters.TableName)
        dah.AddRawSQLText(" WHERE " & myWorkFlowWorkCenters.TableName & "." & myWorkFlowWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID))
        dah.AddRawSQLText(" = '" & p_workFlowGUID.ToString & "'")
        Dim myCmd As System.Data.Common.DbCommand = dah.BuildDbCommand(True)
        ' The DataSet comes from the DAOHelper's DB object, so the table naming inside it follows
        ' that call and not a Fill with a name.
        Return doHelper.DB.ExecuteDataSet(myCmd)

    End Function

    ''' <summary>
    ''' Returns one time frame's work-centre associations, sorted by position.
    ''' SetWorkFlowWorkCenters relies on this order to rebuild WorkCenters.
    ''' </summary>
    Public Shared Function GetWorkFlowWorkCentersByTimeFrame(ByVal p_workFlowGUID As Guid, ByVal p_TimeFrame As Byte) As DataSet
        Dim doHelper As DAOHelper
        Dim myWorkFlowWorkCenters As New Common.Schema.WorkFlowWorkCenterAssociation
        Dim myDs As New DataSet
        Dim myAdapter As Data.Common.DbDataAdapter
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        myAdapter = doHelper.GetAdapterWithCommandBuilder()

        Dim dbConn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection
        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.AddRawSQLText("SELECT " & myWorkFlowWorkCenters.TableName & ".* ")
        dah.AddRawSQLText(" FROM " & myWorkFlowWorkCenters.TableName)
        dah.AddRawSQLText(" WHERE " & myWorkFlowWorkCenters.TableName & "." & myWorkFlowWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID))
        dah.AddRawSQLText(" = '" & p_workFlowGUID.ToString & "' ")
        dah.AddRawSQLText(" AND " & myWorkFlowWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.Time_Frame))
        ' The byte is written as plain digits. For example, time frame 2 gives the clause " = 2",
        ' with no quotes and no parameter.
        dah.AddRawSQLText(" = " & CStr(p_TimeFrame))
        ' Time_Frame is already fixed by the WHERE clause, so sorting on it first changes nothing
        ' and PositionInTimeFrame sets the actual order.
        dah.AddRawSQLText(" ORDER BY " & myWorkFlowWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.Time_Frame) _
                          & ", " & myWorkFlowWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame))
        myAdapter.SelectCommand = dah.BuildDbCommand(True)

        myAdapter.SelectCommand.Connection = dbConn

        myAdapter.Fill(myDs)
        Return myDs

    End Function

    ''' <summary>
    ''' Returns all time-frame rows of a work flow with no ORDER BY. SetWorkFlowTimeFrames turns
    ''' each row into a clsWorkFlowTimeFrame.
    ''' </summary>
    Public Shared Function GetWorkFlowTimeFrames(ByVal p_workFlowGUID As Guid) As DataSet
        Dim doHelper As DAOHelper
        Dim myWorkFlowTimeFrames As New Common.Schema.WorkFlowTimeFrame
        Dim myDs As New DataSet
        Dim myAdapter As Data.Common.DbDataAdapter
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        myAdapter = doHelper.GetAdapterWithCommandBuilder()

        Dim dbConn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection
        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.AddRawSQLText("SELECT " & myWorkFlowTimeFrames.TableName & ".* ")
        dah.AddRawSQLText(" FROM " & myWorkFlowTimeFrames.TableName)
        dah.AddRawSQLText(" WHERE " & myWorkFlowTimeFrames.TableName & "." & myWorkFlowTimeFrames.Fn(Common.Schema.WorkFlowTimeFrame.Fields.WorkFlowGUID))
        dah.AddRawSQLText(" = '" & p_workFlowGUID.ToString & "'")

        myAdapter.SelectCommand = dah.BuildDbCommand(True)

        myAdapter.SelectCommand.Connection = dbConn

        myAdapter.Fill(myDs)
        Return myDs
    End Function

    ''' <summary>
    ''' Creates a helper, adapter, connection and command builder, but runs no query. The DataSet it
    ''' returns has no tables.
    ''' </summary>
    Public Shared Function GetNewWorkFlowItems(ByVal p_workFlowGUID As Guid) As DataSet
        Dim doHelper As DAOHelper
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim myWorkFlowFields As New Common.Schema.WorkFlowFieldAssociation
        Dim myWorkFlowComponents As New Common.Schema.WorkFlowComponentAssociation
        Dim myWorkFlowWorkCenters As New Common.Schema.WorkFlowWorkCenterAssociation
        Dim myDs As New DataSet
        Dim dbConn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection

        Dim myAdapter As Data.Common.DbDataAdapter
        myAdapter = doHelper.GetAdapterWithCommandBuilder()


        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

        Return myDs
    End Function

    ''' <summary>
    ''' Returns the work flow's field rows from the WorkFlowFieldOld table across all time frames
    ''' and work centres. Rows whose IsDataGroup is 0 are the only ones kept.
    ''' </summary>
    Public Shared Function GetWorkFlowFields(ByVal p_workFlowGUID As Guid) As DataSet
        Dim doHelper As DAOHelper
        Dim myWorkFlowFields As New Common.Schema.WorkFlowFieldOld
        Dim myDs As New DataSet
        Dim myAdapter As Data.Common.DbDataAdapter
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        myAdapter = doHelper.GetAdapterWithCommandBuilder()

        Dim dbConn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection
        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.AddRawSQLText("SELECT " & myWorkFlowFields.TableName & ".* ")
        dah.AddRawSQLText(" FROM " & myWorkFlowFields.TableName)
        dah.AddRawSQLText(" WHERE " & myWorkFlowFields.TableName & "." & myWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.WorkFlowGUID))
        dah.AddRawSQLText(" = '" & p_workFlowGUID.ToString & "' AND ")
        ' The comparison " = 0 " is written literally, so data-group rows (IsDataGroup true,
        ' stored as non-zero) are left out.
        dah.AddRawSQLText(myWorkFlowFields.TableName & "." & myWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsDataGroup))
        dah.AddRawSQLText(" = 0 ")
        myAdapter.SelectCommand = dah.BuildDbCommand(True)

        myAdapter.SelectCommand.Connection = dbConn

        myAdapter.Fill(myDs)
        Return myDs
    End Function

    ''' <summary>
    ''' Reads the NewWorkFlowComponents view for one work flow, sorted by time frame and then
    ''' position. Results go into a table named "Work Flow Components".
    ''' </summary>
    Public Shared Function GetNewWorkFlowComps(ByVal p_workflowGUID As Guid) As DataSet
        Dim doHelper As DAOHelper
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        Dim myWorkFlowComps As New Common.Schema.View.NewWorkFlowComponents
        Dim myDs As New DataSet
        Dim myAdapter As Data.Common.DbDataAdapter
        myAdapter = doHelper.GetAdapterWithCommandBuilder()

        Dim dbConn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection
        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.AddRawSQLText("SELECT " & myWorkFlowComps.ViewName & ".* ")
        dah.AddRawSQLText(" FROM " & myWorkFlowComps.ViewName)
        dah.AddRawSQLText(" WHERE " & myWorkFlowComps.ViewName & "." & myWorkFlowComps.Fn(Common.Schema.View.NewWorkFlowComponents.Fields.WorkFlowGUID))
        dah.AddRawSQLText(" = '" & p_workflowGUID.ToString & "'")
        ' Rows are ordered by time frame, then position in the group (the view has no disabled flag
        ' and no position in the time frame).
        dah.AddRawSQLText(" ORDER BY " & myWorkFlowComps.Fn(Common.Schema.View.NewWorkFlowComponents.Fields.Time_Frame) & ",")
        dah.AddRawSQLText(myWorkFlowComps.Fn(Common.Schema.View.NewWorkFlowComponents.Fields.Position))
        myAdapter.SelectCommand = dah.BuildDbCommand(True)
        myAdapter.SelectCommand.Connection = dbConn

        ' Passing a name to Fill makes the result table reachable as myDs.Tables("Work Flow
        ' Components") as well as by index 0.
        myAdapter.Fill(myDs, "Work Flow Components")
        Return myDs

    End Function

    ''' <summary>
    ''' Same pattern as GetNewWorkFlowComps, but over the NewWorkFlowFieldView. Rows are ordered by
    ''' Time_Frame then Position, and the table is named "Work Flow Fields".
    ''' </summary>
    Public Shared Function GetNewWorkFlowFields(ByVal p_workFlowGUID As Guid) As DataSet
        Dim doHelper As DAOHelper
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        Dim myWorkFlowFields As New Common.Schema.View.NewWorkFlowFieldView
        Dim myDs As New DataSet
        Dim myAdapter As Data.Common.DbDataAdapter
        myAdapter = doHelper.GetAdapterWithCommandBuilder()

        Dim dbConn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection
        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.AddRawSQLText("SELECT " & myWorkFlowFields.ViewName & ".* ")
        dah.AddRawSQLText(" FROM " & myWorkFlowFields.ViewName)
        dah.AddRawSQLText(" WHERE " & myWorkFlowFields.ViewName & "." & myWorkFlowFields.Fn(Common.Schema.View.NewWorkFlowFieldView.Fields.WorkFlowGUID))
        dah.AddRawSQLText(" = '" & p_workFlowGUID.ToString & "'")
        dah.AddRawSQLText(" ORDER BY " & myWorkFlowFields.Fn(Common.Schema.View.NewWorkFlowFieldView.Fields.Time_Frame) & ",")
        dah.AddRawSQLText(myWorkFlowFields.Fn(Common.Schema.View.NewWorkFlowFieldView.Fields.Position))
        myAdapter.SelectCommand = dah.BuildDbCommand(True)
        myAdapter.SelectCommand.Connection = dbConn

        ' The table name given to Fill is the key callers use to pick this result out of the
        ' DataSet by name.
        myAdapter.Fill(myDs, "Work Flow Fields")
        Return myDs

    End Function
    ''' <summary>
    ''' Returns the fields of one work centre in one time frame of one work flow, sorted by
    ''' Position. All three values are joined into the SQL as text: the GUIDs quoted and the byte as
    ''' digits.
    ''' </summary>
    Public Shared Function GetWorkFlowFieldsByWorkCenter(ByVal p_WorkFlowGUID As Guid, ByVal p_TimeFrame As Byte, _
        ByVal p_WorkCenterGUID As Guid) As DataSet
        Dim doHelper As DAOHelper
        Dim myWorkFlowFields As New Common.Schema.WorkFlowFieldOld
        Dim myDs As New DataSet
        Dim myAdapter As Data.Common.DbDataAdapter
        doHelper = New DAOHelper(Nothing, Nothing, Nothing)

        myAdapter = doHelper.GetAdapterWithCommandBuilder()

        Dim dbConn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection
        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.AddRawSQLText("SELECT " & myWorkFlowFields.TableName & ".* ")
        dah.AddRawSQLText(" FROM " & myWorkFlowFields.TableName)
        dah.AddRawSQLText(" WHERE " & myWorkFlowFields.TableName & "." & myWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.WorkFlowGUID))
        dah.AddRawSQLText(" = '" & p_WorkFlowGUID.ToString & "' ")
        dah.AddRawSQLText(" AND " & myWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.Time_Frame))
        dah.AddRawSQLText(" = " & CStr(p_TimeFrame))
        dah.AddRawSQLText(" AND " & myWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.WorkCenterGUID))
        dah.AddRawSQLText(" = '" & p_WorkCenterGUID.ToString & "'")
        ' Sorting by Position gives the field order that SetWorkFlowFields keeps when it fills
        ' each work centre's WorkFlowFields.
        dah.AddRawSQLText(" ORDER BY " & myWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.Position))
        myAdapter.SelectCommand = dah.BuildDbCommand(True)

        myAdapter.SelectCommand.Connection = dbConn

        myAdapter.Fill(myDs)
        Return myDs
    End Function

    ''' <summary>
    ''' Inserts one WorkFlowMain row from the object's GUID, name, trouble flag and days to
    ''' completion. The column list and the parameter list are written in the same order.
    ''' </summary>
    Public Shared Function StoreWorkFlowMain(ByVal p_workFlow As clsWorkFlow) As Boolean
        Dim doHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim mySchemaWorkFlow As New Common.Schema.WorkFlowMain
        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection

        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        ' The Disabled value is fixed at False here, so the object's own state never decides
        ' whether a new work flow starts disabled.
        Dim disabled As Boolean = False
        dah.CreateRawSQLText("INSERT INTO " & mySchemaWorkFlow.TableName & " (")
        dah.AddRawSQLText(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.GUID))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.WorkFlow_Name))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.Disabled))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.IsTroubleWorkFlow))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.DaysToCompletion) & ") VALUES (")
        dah.AddSQLParameter(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.GUID), p_workFlow.GUID, DbType.Guid)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.WorkFlow_Name), p_workFlow.WorkFlow_Name, DbType.String)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.Disabled), disabled, DbType.Boolean)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.IsTroubleWorkFlow), p_workFlow.IsTroubleWorkFlow, DbType.Boolean)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.DaysToCompletion), p_workFlow.DaysToCompletion, DbType.Int32)
        dah.AddRawSQLText(")")
        Dim myCmd = dah.BuildDbCommand(True)

        ' ExecuteScalar runs the INSERT, and the True return does not depend on its result. A
        ' failing insert surfaces only as a thrown exception.
        Dim result As Object = doHelper.DB.ExecuteScalar(myCmd)
        Return True
    End Function

    ''' <summary>
    ''' Updates only WorkFlow_Name and DaysToCompletion for the given GUID. Disabled and
    ''' IsTroubleWorkFlow are left as stored, so Do_Update cannot change the trouble flag.
    ''' </summary>
    Public Shared Function UpdateWorkFlowMain(ByVal p_workFlow As clsWorkFlow) As Boolean
        Dim doHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim mySchemaWorkFlow As New Common.Schema.WorkFlowMain
        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection

        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        ' The SET list is built as "name = @p, days = @p" followed by " WHERE guid = @p". The
        ' WHERE text comes from Fn called with True, the same form used in Do_ChangeStatus.
        dah.CreateRawSQLText("UPDATE " & mySchemaWorkFlow.TableName & " SET ")
        dah.AddRawSQLText(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.WorkFlow_Name) & " = ")
        dah.AddSQLParameter(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.WorkFlow_Name), p_workFlow.WorkFlow_Name, DbType.String)
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.DaysToCompletion) & " = ")
        dah.AddSQLParameter(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.DaysToCompletion), p_workFlow.DaysToCompletion, DbType.Int32)
        dah.AddRawSQLText(" WHERE " & mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.GUID, True) & " = ")
        dah.AddSQLParameter(mySchemaWorkFlow.Fn(Common.Schema.WorkFlowMain.Fields.GUID), p_workFlow.GUID, DbType.Guid)
        Dim myCmd = dah.BuildDbCommand(True)

        Dim result As Object = doHelper.DB.ExecuteScalar(myCmd)
        Return True
    End Function

    ''' <summary>
    ''' Inserts one time-frame row holding the work flow's GUID and the time-frame byte.
    ''' </summary>
    Public Shared Function StoreWorkFlowTimeFrames(ByVal p_timeFrame As clsWorkFlowTimeFrame) As Boolean
        Dim doHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim mySchemaTimeFrames As New Common.Schema.WorkFlowTimeFrame
        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection

        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        ' No column list is given, so the two values are matched by position to the table's
        ' columns. The table's columns must therefore be the work-flow GUID followed by the time
        ' frame.
        dah.CreateRawSQLText("INSERT INTO " & mySchemaTimeFrames.TableName & " VALUES (")
        dah.AddSQLParameter(mySchemaTimeFrames.Fn(Common.Schema.WorkFlowTimeFrame.Fields.WorkFlowGUID), p_timeFrame.WorkFlowGUID, DbType.Guid)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaTimeFrames.Fn(Common.Schema.WorkFlowTimeFrame.Fields.Time_Frame), p_timeFrame.Time_Frame, DbType.Byte)
        dah.AddRawSQLText(")")
        Dim myCmd = dah.BuildDbCommand(True)

        Dim result As Object = doHelper.DB.ExecuteNonQuery(myCmd)
        Return True
    End Function

    ''' <summary>
    ''' Inserts one work-centre association. It writes the work flow, work centre, time frame,
    ''' optional-stop flag and position, plus a newly generated GUID for the association row itself.
    ''' </summary>
    Public Shared Function StoreWorkFlowWorkCenters(ByVal p_workCenter As clsWorkFlowWorkCenterAssoc) As Boolean
        Dim doHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim mySchemaWorkCenters As New Common.Schema.WorkFlowWorkCenterAssociation
        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection

        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.CreateRawSQLText("INSERT INTO " & mySchemaWorkCenters.TableName & "(")
        dah.AddRawSQLText(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.Time_Frame))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.Optional_Stop))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.GUID) & ") VALUES (")
        dah.AddSQLParameter(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID), p_workCenter.WorkFlowGUID, DbType.Guid)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID), p_workCenter.WorkCenterGUID, DbType.Guid)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.Time_Frame), p_workCenter.Time_Frame, DbType.Byte)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.Optional_Stop), p_workCenter.Optional_Stop, DbType.Boolean)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame), p_workCenter.PositionInTimeFrame, DbType.Byte)
        dah.AddCommaToSQLText()
        ' Guid.NewGuid is called on every insert, so the same association saved twice gets two
        ' different GUIDs.
        dah.AddSQLParameter(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.GUID), Guid.NewGuid, DbType.Guid)
        dah.AddRawSQLText(")")
        Dim myCmd = dah.BuildDbCommand(True)

        Dim result As Object = doHelper.DB.ExecuteNonQuery(myCmd)
        Return True
    End Function

    ''' <summary>
    ''' Inserts one field row into the WorkFlowFieldOld table, with eleven columns listed and
    ''' parameters supplied in the same order.
    ''' </summary>
    Public Shared Function StoreWorkFlowFields(ByVal p_WorkFlowFields As clsWorkFlowField) As Boolean
        Dim doHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim mySchemaWorkFlowFields As New Common.Schema.WorkFlowFieldOld
        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection

        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.CreateRawSQLText("INSERT INTO " & mySchemaWorkFlowFields.TableName & " (")
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.WorkFlowGUID))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.WorkCenterGUID))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.Time_Frame))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.Field_Name))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.Table_Name))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.Position))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsOptional))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsComponent))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsDataGroup))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsInGroup))
        dah.AddCommaToSQLText()
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.DisplayName) & ") VALUES (")
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.WorkFlowGUID), p_WorkFlowFields.WorkFlowGUID, DbType.Guid)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.WorkCenterGUID), p_WorkFlowFields.WorkCenterGUID, DbType.Guid)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.Time_Frame), p_WorkFlowFields.Time_Frame, DbType.Byte)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.Field_Name), p_WorkFlowFields.Field_Name, DbType.String)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.Table_Name), p_WorkFlowFields.Table_Name, DbType.String)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.Position), p_WorkFlowFields.Position, DbType.Int16)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsOptional), p_WorkFlowFields.IsOptional, DbType.Boolean)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsComponent), p_WorkFlowFields.IsComponent, DbType.Boolean)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsDataGroup), p_WorkFlowFields.IsDataGroup, DbType.Boolean)
        dah.AddCommaToSQLText()
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.IsInGroup), p_WorkFlowFields.IsInGroup, DbType.Boolean)
        dah.AddCommaToSQLText()
        ' DisplayName is sent as a String parameter. A field loaded with a NULL display name
        ' arrives here as "" from SetWorkFlowFields and is stored as an empty string.
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.DisplayName), p_WorkFlowFields.DisplayName, DbType.String)
        dah.AddRawSQLText(")")
        Dim myCmd = dah.BuildDbCommand(True)

        Dim RowsAffected As Integer = 0
        RowsAffected = doHelper.DB.ExecuteNonQuery(myCmd)

        Return True
    End Function

    ''' <summary>
    ''' Deletes every time-frame row of a work flow. Despite the parameter's name, the argument is
    ''' compared with the WorkFlowGUID column, so the work flow's GUID must be passed.
    ''' </summary>
    Public Shared Function DeleteWorkFlowTimeFrames(ByVal p_TimeFrame As Guid) As Boolean
        Dim doHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim mySchemaTimeFrames As New Common.Schema.WorkFlowTimeFrame
        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection

        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.CreateRawSQLText("DELETE FROM " & mySchemaTimeFrames.TableName & " WHERE ")
        ' The GUID goes in as a parameter. A GUID with no rows deletes nothing, and the method
        ' still returns True.
        dah.AddRawSQLText(mySchemaTimeFrames.Fn(Common.Schema.WorkFlowTimeFrame.Fields.WorkFlowGUID) & " = ")
        dah.AddSQLParameter(mySchemaTimeFrames.Fn(Common.Schema.WorkFlowTimeFrame.Fields.WorkFlowGUID), p_TimeFrame, DbType.Guid)
        Dim myCmd = dah.BuildDbCommand(True)

        Dim result As Object = doHelper.DB.ExecuteNonQuery(myCmd)
        Return True
    End Function

    ''' <summary>
    ''' Deletes every work-centre association of a work flow. The parameter is matched against
    ''' WorkFlowGUID, not against a work-centre GUID.
    ''' </summary>
    Public Shared Function DeleteWorkFlowWorkCenters(ByVal p_WorkCenter As Guid) As Boolean
        Dim doHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim mySchemaWorkCenters As New Common.Schema.WorkFlowWorkCenterAssociation
        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection

        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.CreateRawSQLText("DELETE FROM " & mySchemaWorkCenters.TableName & " WHERE ")
        dah.AddRawSQLText(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID) & " = ")
        dah.AddSQLParameter(mySchemaWorkCenters.Fn(Common.Schema.WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID), p_WorkCenter, DbType.Guid)
        Dim myCmd = dah.BuildDbCommand(True)

        Dim result As Object = doHelper.DB.ExecuteNonQuery(myCmd)
        Return True
    End Function

    ''' <summary>
    ''' Deletes every field row of a work flow in the WorkFlowFieldOld table. The argument is
    ''' matched against the WorkFlowGUID column, and the method returns True whatever the
    ''' affected-row count.
    ''' </summary>
    Public Shared Function DeleteWorkFlowFields(ByVal p_WorkFlowFields As Guid) As Boolean
        Dim doHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim mySchemaWorkFlowFields As New Common.Schema.WorkFlowFieldOld
        Dim dbconn As System.Data.Common.DbConnection = doHelper.DB.CreateConnection

        Dim dah As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        dah.CreateRawSQLText("DELETE FROM " & mySchemaWorkFlowFields.TableName & " WHERE ")
        dah.AddRawSQLText(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.WorkFlowGUID) & " = ")
        dah.AddSQLParameter(mySchemaWorkFlowFields.Fn(Common.Schema.WorkFlowFieldOld.Fields.WorkFlowGUID), p_WorkFlowFields, DbType.Guid)
        Dim myCmd = dah.BuildDbCommand(True)
        Dim RowsAffected As Integer = 0
        RowsAffected = doHelper.DB.ExecuteNonQuery(myCmd)

        Return True
    End Function

#End Region


End Class
