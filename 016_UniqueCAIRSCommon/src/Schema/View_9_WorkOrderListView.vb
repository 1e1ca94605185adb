' Defines two partial schema view classes for listing work orders. WorkOrderListView builds two
' SQL expressions, total hours open and total hours past due, from WorkOrderMain date columns, and
' names the views it depends on. WorkOrderListViewWithPhone builds its SELECT over
' WorkOrderListViewExpanded, inner joined to WorkOrderRelatedRecords and filtered by component
' type, then grouped by the same field collection. Both classes cache their DBFieldCollection in
' m_DbFields on first access, so every property that reads fields shares one lazily built
' collection per instance.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
#Region "View Work Order List View"
    ''' <summary>
    ''' This view selects data from WorkOrderMain and related tables to display a useful subset of the data to the user as a List of Work Orders
    ''' </summary>
    ''' <remarks>
    ''' This view matches the "WOObjectType.WorkOrder" type
    ''' </remarks>
    Partial Public Class WorkOrderListView
        Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

#Region "Private Schema Class"
        ''' <summary>
        ''' Holds one instance of each source table or view so the expression builders can get
        ''' qualified column names through Fn; each builder creates its own ViewSchema, so nothing
        ''' is shared between calls.
        ''' </summary>
        Private Class ViewSchema
            Public ReadOnly WorkOrderMain As WorkOrderMain = New WorkOrderMain()
            Public ReadOnly WorkOrderCategory As WorkOrderCategory = New WorkOrderCategory()
            Public ReadOnly WorkOrderActiveWorkCenterView As WorkOrderActiveWorkCenter = New WorkOrderActiveWorkCenter()
            Public ReadOnly WorkPackage As WorkPackage = New WorkPackage()
            Public ReadOnly WorkProjectWithManagerRefView As WorkProjectWithManagerRef = New WorkProjectWithManagerRef()
            Public ReadOnly ResourceManagerMain As ResourceManagerMain = New ResourceManagerMain()
            Public ReadOnly ActionKeyDefinition As ActionKeyDefinition = New ActionKeyDefinition()
        End Class

#End Region
#Region "Calculated Fields Code"
        Private Function CreateTotalHoursPastDueQueryText() As String
            Dim schema As ViewSchema = New ViewSchema()

            Dim queryText As System.Text.StringBuilder = New System.Text.StringBuilder
            queryText.Append("CAST(")
            ' The DAOSqlFunction is built around the same StringBuilder, and its return values are
            ' discarded, so its calls add text in place; the order of Append calls and function
            ' calls sets where each fragment lands.
            Dim danglingTags = New Root.DAOCore.DAOSqlFunction(queryText)
            queryText.Append("CASE WHEN ")
            ' A null due date is tested first, so an order with no due date scores 0 whether or
            ' not it is closed.
            queryText.Append(schema.WorkOrderMain.Fn(WorkOrderMain.Fields.Due_Date, True))
            queryText.Append(" IS NULL THEN 0 ")
            queryText.Append("WHEN ")
            queryText.Append(schema.WorkOrderMain.Fn(WorkOrderMain.Fields.Close_Date, True))
            queryText.Append(" IS NULL THEN ")
            ' Open orders count as past due only once the current time passes the due date; before
            ' that the value is 0.
            queryText.Append("(CASE WHEN GETDATE() > ")
            queryText.Append(schema.WorkOrderMain.Fn(WorkOrderMain.Fields.Due_Date, True))
            queryText.Append(" THEN ")
            danglingTags.DateDiffForNow(DateInterval.Minute, schema.WorkOrderMain.Fn(WorkOrderMain.Fields.Due_Date, True))
            queryText.Append(" ELSE 0 END) ")
            queryText.Append("ELSE ")
            ' Closed orders count only the time from due date to close date, and only when the
            ' close came after the due date; on-time closes give 0.
            queryText.Append("(CASE WHEN " & schema.WorkOrderMain.Fn(WorkOrderMain.Fields.Close_Date, True) & " > " & schema.WorkOrderMain.Fn(WorkOrderMain.Fields.Due_Date, True))
            queryText.Append(" THEN ")
            danglingTags.DateDiffForCompareField(DateInterval.Minute, schema.WorkOrderMain.Fn(WorkOrderMain.Fields.Due_Date, True), schema.WorkOrderMain.Fn(WorkOrderMain.Fields.Close_Date, True))
            queryText.Append(" ELSE 0 END) ")
            queryText.Append("END")
            ' The minute count is cast to DECIMAL before dividing so fractional hours survive; SQL
            ' Server integer division would turn 90/60 into 1, while this gives 1.5.
            queryText.Append(" AS DECIMAL) / 60")
            Return queryText.ToString
        End Function
        Private Function CreateTotalHoursOpenQueryText() As String
            Dim schema As ViewSchema = New ViewSchema()

            Dim queryData As System.Text.StringBuilder = New System.Text.StringBuilder
            queryData.Append("CAST(")
            Dim sqlFunctions = New Root.DAOCore.DAOSqlFunction(queryData)
            ' The second date argument is an inline CASE that uses the close date, or the current
            ' time while the order is still open; an order opened 150 minutes ago and not closed
            ' yields 150/60 = 2.5 hours.
            sqlFunctions.DateDiffForCompareField(DateInterval.Minute, schema.WorkOrderMain.Fn(WorkOrderMain.Fields.Open_Date, True), "CASE WHEN " & schema.WorkOrderMain.Fn(WorkOrderMain.Fields.Close_Date, True) & " IS NULL THEN " & Root.DAOCore.DAOSqlFunction.ReturnGetDateForNow() & " ELSE " & schema.WorkOrderMain.Fn(WorkOrderMain.Fields.Close_Date, True) & " END")
            queryData.Append(" AS DECIMAL) / 60")
            Return queryData.ToString
        End Function

#End Region
        ''' <summary>
        ''' Members take their numeric values from their position, so inserting a member mid-list
        ''' shifts the value of every member after it.
        ''' </summary>
        Public Enum Fields
            GUID
            Order_Number
            Alternate_Order_Number
            Open_Date
            Due_Date
            Close_Date
            Total_Hours_Open
            Total_Hours_Past_Due
            WorkFlowGUID
            Work_Order_Category
            Work_Center_Name
            Assigned_User
            Created_by_User_GUID
            Current_Status
            SiteGUID
            SwitchGUID
            BuildingGUID
            OrganizationGUID
            SubscriberGUID
            AccountGUID
            Contact_Name
            Contact_Phone
            SentToUserGUID
            WorkCenterGUID
            IsTroubleTicket
            Resource_Mgr
            Telephone_Control_Officer_Group
            Description
            Portal_Request
            Order_Trouble_Misc_1
            Order_Trouble_Misc_2
            Order_Trouble_Misc_3
            Order_Trouble_Misc_4
            Order_Trouble_Misc_5
            Order_Trouble_Misc_6
            Order_Trouble_Misc_7
            Order_Trouble_Misc_8
            Order_Trouble_Misc_9
            Order_Trouble_Misc_10
            Order_Trouble_Misc_11
            Order_Trouble_Misc_12
            Order_Trouble_Misc_13
            Order_Trouble_Misc_14
            Order_Trouble_Misc_15
            Order_Trouble_Misc_16
            Order_Trouble_Misc_17
            Order_Trouble_Misc_18
            Order_Trouble_Misc_19
            Order_Trouble_Misc_20
            Order_Trouble_Misc_21
            Order_Trouble_Misc_22
            Order_Trouble_Misc_23
            Order_Trouble_Misc_24
            Order_Trouble_Misc_25
            Order_Trouble_Misc_26
            Order_Trouble_Misc_27
            Order_Trouble_Misc_28
            Order_Trouble_Misc_29
            Order_Trouble_Misc_30
            ' The report's circuit ID (WorkOrderMain.Report_CircuitId); FrmOrderTroubleReportMenu groups by it.
            UCASE_tblworkorder_Report_CircuitId
        End Enum
#Region "Direct Common Properties"
        ''' <summary>
        ''' Creates a new dropdown manager on each call, with its choices taken from the
        ''' WorkOrderMain.CurrentStatus type.
        ''' </summary>
        Public Shared Function DropdownManagerForCurrentStatus() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(WorkOrderMain.CurrentStatus))
        End Function
        Public ReadOnly Property ViewName As String Implements IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' The field collection is built by GetFields on first access and reused afterwards; if
        ''' GetFields returns Nothing it is called again next time.
        ''' </summary>
        Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Returns a new list on each call, naming the two views that ViewSchema uses as sources,
        ''' so those views can be handled before this one.
        ''' </summary>
        Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim returnList As List(Of IClsDatabaseView) = New List(Of IClsDatabaseView)
            returnList.Add(New WorkProjectWithManagerRef())
            returnList.Add(New WorkOrderActiveWorkCenter())
            Return returnList
        End Function
    End Class

#End Region

#Region "Work Order List With Phone View (for map popup)"
    ''' <summary>
    ''' This view selects data from WorkOrderMain and related tables to display a useful subset of the data to the user as a List of Work Orders
    ''' </summary>
    ''' <remarks>
    ''' This view matches the "WOObjectType.WorkOrder" type
    ''' </remarks>
    Partial Public Class WorkOrderListViewWithPhone
        Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

        ''' <summary>
        ''' Tags the view's metadata with the single action class "WorkOrder".
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As Unique.Meta.DBSchema.MetaSchemaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties()
            metaProperties.ActionClass.Add("WorkOrder")
            Return metaProperties
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim expandedView As WorkOrderListViewExpanded = New WorkOrderListViewExpanded()
                Dim relatedRecords As WorkOrderRelatedRecords = New WorkOrderRelatedRecords()
                ' 1500 is only the starting capacity; the builder grows if the query runs longer.
                Dim queryText As System.Text.StringBuilder = New System.Text.StringBuilder(1500)
                ' The select list comes from ViewFields, the same collection later passed to the
                ' group-by clause, so both stay in step when fields change.
                queryText.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                queryText.Append(FROM)
                queryText.Append(expandedView.ViewName)
                queryText.Append(INNERJOIN)
                queryText.Append(relatedRecords.TableName)
                queryText.Append([ON])
                ' Each expanded work order row is matched to its related records through expanded
                ' GUID = related OrderGUID, so an order without matching related records is
                ' dropped.
                queryText.Append(expandedView.Fn(WorkOrderListViewExpanded.Fields.GUID, True))
                queryText.Append("=")
                queryText.Append(relatedRecords.Fn(WorkOrderRelatedRecords.Fields.OrderGUID, True))
                queryText.Append(WHERE)
                ' The parentheses are needed because SQL binds AND tighter than OR; without them
                ' the IS NOT NULL test would apply only to the last ComponentType comparison.
                queryText.Append("(")
                queryText.Append(relatedRecords.Fn(WorkOrderRelatedRecords.Fields.ComponentType, True))
                ' Formatting the byte value writes a bare number into the SQL, for example "= 0".
                queryText.Append(String.Format("= {0}", CByte(0)))
                queryText.Append([OR])
                queryText.Append(relatedRecords.Fn(WorkOrderRelatedRecords.Fields.ComponentType, True))
                queryText.Append(String.Format("= {0}", CByte(4)))
                queryText.Append([OR])
                queryText.Append(relatedRecords.Fn(WorkOrderRelatedRecords.Fields.ComponentType, True))
                queryText.Append(String.Format("= {0}", CByte(8)))
                queryText.Append([OR])
                queryText.Append(relatedRecords.Fn(WorkOrderRelatedRecords.Fields.ComponentType, True))
                queryText.Append(String.Format("= {0}", CByte(9)))
                queryText.Append(")")
                queryText.Append([AND])
                queryText.Append(relatedRecords.Fn(WorkOrderRelatedRecords.Fields.Component_Number_or_Name, True))
                ' Related records with a null component number or name are excluded even when
                ' their component type matches.
                queryText.Append(" IS NOT NULL")
                ' The inner join can return one row per matching related record; the group-by
                ' clause is appended after the WHERE filter and is built from the same ViewFields
                ' as the select list.
                queryText.Append(View.CreateGroupByClause(ViewFields, databaseType, Nothing))
                Return queryText.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Shares the m_DbFields cache with ViewFieldItem, so the collection is built once per
        ''' instance whichever property reads it first.
        ''' </summary>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Uses the enum member name as the column name; with includeTableName set, GUID becomes
        ''' the view name followed by ".GUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeTableName As Boolean = False) As String
            Get
                If includeTableName Then
                    Return ViewName & "." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returns exactly what Fn returns for the same arguments.
        ''' </summary>
        Public ReadOnly Property FnAdditional(ByVal whichField As Fields, Optional ByVal includeTableName As Boolean = False) As String
            Get
                If includeTableName Then
                    Return ViewName & "." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' Takes the expanded view's enum and looks the field up by member name, so the name must
        ''' also exist in this view's field collection; reading ViewFields fills the cache first.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As WorkOrderListViewExpanded.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString())
            End Get
        End Property
    End Class

#End Region
End Class
End Namespace
