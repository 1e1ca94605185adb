' Defines a global-search view of work orders over WorkOrderMain, joined to its site and to nine
' optional related records. ViewFields fills and caches the column list from GetFields in
' m_DbFields. CreateViewSelectQueryText turns that list into the SELECT and appends the joins. An
' OUTER APPLY subquery folds all of a work order's notes into one text column. That subquery
' returns exactly one row, so it adds no rows. Fn and ViewFieldItem both address columns by Fields
' member name.
Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch
Imports CommonSchema = Unique.CAIRS.Common.Schema
Namespace Schema
Partial Public Class View

    Partial Public Class GlobalSearchWorkOrder
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Member names are the column aliases and the ViewFieldItem keys. Responsible vendor and
        ''' site name each have both a SecondarySearchField_ and a FacetField_ member, giving two
        ''' separate aliases.
        ''' </summary>
        Public Enum Fields

            PrimarySearchField_WorkOrderNumber
            SecondarySearchField_Network_Instruction_Number
            SecondarySearchField_Resource_ID
            SecondarySearchField_Task_Name
            SecondarySearchField_Description_of_Work
            SecondarySearchField_Completion_Notes
            SecondarySearchField_Program
            SecondarySearchField_Instruction_Type
            SecondarySearchField_Issue_Type
            SecondarySearchField_Priority
            SecondarySearchField_Problem_Narrative
            SecondarySearchField_Cause_Narrative
            SecondarySearchField_Solution_Narrative
            SecondarySearchField_Responsible_Vendor
            FacetField_Responsible_Vendor
            SecondarySearchField_TroubleShooting_Remarks
            SecondarySearchField_Internal_Note
            SecondarySearchField_WorkOrderNotes
            SecondarySearchField_SiteName
            FacetField_SiteName
            SecondarySearchField_SiteID
            SecondarySearchField_AdditionalBillingCodes
            SecondarySearchField_Customer_Name
            SecondarySearchField_Customer_Site_ID
            SecondarySearchField_Customer_PO_Number
            SecondarySearchField_LastModifiedBy
            SecondarySearchField_CreatedBy

            DateSearchField_ActionDue_Date
            DateSearchField_DateCreated
            DateSearchField_DateModified
            DateSearchField_Close_Date
            DateSearchField_First_Response_Level_1_Escalation
            DateSearchField_First_Response_Level_2_Escalation
            DateSearchField_Resolution_Level_1_Escalation
            DateSearchField_Resolution_Level_2_Escalation
            DateSearchField_MarkedComplete
            ''' <summary>
            ''' Keep this name as it stands. It is the column alias, so changing its spelling would
            ''' rename the column.
            ''' </summary>
            numberSearchFlaw_SiteNumber

            SolrCategory

            WorkOrderWorkFlowNamesSearchable

            ''' <summary>
            ''' Each IncludeInFacetDate_ member shares a suffix with a DateSearchField_ member but
            ''' is a separate alias.
            ''' </summary>
            IncludeInFacetDate_DateCreated
            IncludeInFacetDate_DateModified
            IncludeInFacetDate_Close_Date
            IncludeInFacetDate_ActionDue_Date

            SecondarySearchField_BillingCodes
            SecondarySearchField_OrganizationNamePath
            SecondarySearchField_SubscriberName
            'FW: 3490 : single number consolidated field for Work Order number + version
            SearchField_WorkOrderNumberAndVersion

            '////////////////////////////////////////////////////////////////////
            'FW: US 4046 /////////////////////////////////////////////////g////
            'Date field to support filtering by month in 
            'While Creating Work Order/Account/Building/Switch/Site/Subscriber and NIC
            '////////////////////////////////////////////////////////////////////
            Additional_DateSearchField_Building_Created_Date
            Additional_DateSearchField_Site_Created_Date
            Additional_DateSearchField_TCO_Created_Date
            Additional_DateSearchField_Account_Created_Date
            Additional_DateSearchField_Switch_Created_Date
            Additional_DateSearchField_Subscriber_Created_Date
            Additional_DateSearchField_NIC_Created_Date
            Additional_DateSearchField_WorkOrder_Created_Date

            'additional 3 dates to FFS work order
            SearchField_WorkOrder_Customer_Specific_Date_1
            SearchField_WorkOrder_Customer_Specific_Date_2
            SearchField_WorkOrder_Customer_Specific_Date_3

            'FW 4097 to facet on SecondaryFilter entity Contractor name while filter in Remedy work order
            'in store model they represent Contractor name as vendor name
            'so at the time of solr insert we are populating Contractor name to Account Manager of site,
            'For remedy work order we are populating contractor name to Work Order entity's Responsible Vendor field
            FacetField_Contractor
            'FW : US 4222 : Remedy Work Order - -Facet on ProjectName under Attributes in GlobalSearch
            'FW:CWN-31220: Settings as field Not Searchable as this is secondary field and care is taken to avoid searching through any property other than Sarch field
            SecondarySearchField_Project_Name
            ' Columns of the GetFields in View.GlobalSearchSubscriberAndWorkOrder.vb that the members above do not name.
            PrimarySearchField_Order_Number
            SecondarySearchField_Description
            SecondarySearchField_Current_Status
            SecondarySearchField_Alternate_Order_Number
            SecondarySearchField_Contact_Name
            SecondarySearchField_Contact_Phone
            DateSearchField_Open_Date
            DateSearchField_System_Open_Date
            DateSearchField_System_Close_Date
            DateSearchField_Due_Date
            SecondarySearchField_Portal_Request
            SecondarySearchField_Order_Trouble_Misc_1
            SecondarySearchField_Order_Trouble_Misc_2
            SecondarySearchField_Order_Trouble_Misc_3
            SecondarySearchField_Order_Trouble_Misc_4
            SecondarySearchField_Order_Trouble_Misc_5
            SecondarySearchField_Order_Trouble_Misc_6
            SecondarySearchField_Order_Trouble_Misc_7
            SecondarySearchField_Order_Trouble_Misc_8
            SecondarySearchField_Order_Trouble_Misc_9
            SecondarySearchField_Order_Trouble_Misc_10
            SecondarySearchField_Site
            SecondarySearchField_WorkFlow_Name
            SecondarySearchField_Created_By_User
            SecondarySearchField_Building_Name
            SecondarySearchField_Switch_Name
            SecondarySearchField_Organization_Name
            SecondarySearchField_Last_Name
            SecondarySearchField_First_Name
            SecondarySearchField_Account_Number
            SecondarySearchField_Work_Order_Category
            SecondarySearchField_Telephone_Control_Officer_Group
        End Enum

        ''' <summary>
        ''' Emits the SELECT from ViewFields, then FROM WorkOrderMain with ten joins, then the notes
        ''' OUTER APPLY. databaseType reaches only CreateSelectClause. The OUTER APPLY and FOR XML
        ''' text is SQL Server syntax and is appended for every database type.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim WO As New WorkOrderMain()
                Dim WF As New WorkFlowMain()
                Dim Site As New Site()
                Dim [User] As New [User]()
                Dim building As New Building()
                Dim [Switch] As New [Switch]()
                Dim OrgNode As New OrgData()
                Dim SubscriberMain As New SubscriberMain()
                Dim [Account] As New BillingAccount()
                Dim TCOMain As New TCOMain()
                Dim workordercategory As New WorkOrderCategory()
                Dim Note As New Note()
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder(1024)
                sb.Append(View.CreateSelectClause(ViewFields, databaseType))
                sb.Append(ADOMod.FROM)
                ' Inner join, so a work order whose SiteGUID is NULL or matches no Site row is
                ' absent from the view. The nine joins after it are left outer, so a missing
                ' workflow, user, building, switch, organization, subscriber, account, TCO or
                ' category only leaves those columns NULL.
                sb.Append(ADOMod.SQLInnerJoin(WO.TableName, WO.Fn(WorkOrderMain.Fields.SiteGUID), Site.TableName, Site.Fn(Site.Fields.GUID), True))
                sb.Append(ADOMod.SQLLeftOuterJoin(WO.TableName, WO.Fn(WorkOrderMain.Fields.WorkFlowGUID), WF.TableName, WF.Fn(WorkFlowMain.Fields.GUID)))
                sb.Append(ADOMod.SQLLeftOuterJoin(WO.TableName, WO.Fn(WorkOrderMain.Fields.Created_By_User_GUID), [User].TableName, [User].Fn(User.Fields.GUID)))
                'building
                sb.Append(ADOMod.SQLLeftOuterJoin(WO.TableName, WO.Fn(WorkOrderMain.Fields.BuildingGUID), building.TableName, building.Fn(Building.Fields.GUID)))
                'Switch
                sb.Append(ADOMod.SQLLeftOuterJoin(WO.TableName, WO.Fn(WorkOrderMain.Fields.SwitchGUID), [Switch].TableName, [Switch].Fn(CommonSchema.Switch.Fields.GUID)))
                'Network
                sb.Append(ADOMod.SQLLeftOuterJoin(WO.TableName, WO.Fn(WorkOrderMain.Fields.OrganizationGUID), OrgNode.TableName, OrgNode.Fn(OrgData.Fields.GUID)))
                'Subscriber
                sb.Append(ADOMod.SQLLeftOuterJoin(WO.TableName, WO.Fn(WorkOrderMain.Fields.SubscriberGUID), SubscriberMain.TableName, SubscriberMain.Fn(CommonSchema.SubscriberMain.Fields.GUID)))
                'account
                sb.Append(ADOMod.SQLLeftOuterJoin(WO.TableName, WO.Fn(WorkOrderMain.Fields.AccountGUID), [Account].TableName, [Account].Fn(BillingAccount.Fields.GUID)))
                'TCO
                sb.Append(ADOMod.SQLLeftOuterJoin(WO.TableName, WO.Fn(WorkOrderMain.Fields.TCOGuid), TCOMain.TableName, TCOMain.Fn(CommonSchema.TCOMain.Fields.GUID)))
                'WorkOrderCategory
                sb.Append(ADOMod.SQLLeftOuterJoin(WO.TableName, WO.Fn(WorkOrderMain.Fields.WorkOrderCategoryGUID), workordercategory.TableName, workordercategory.Fn(CommonSchema.WorkOrderCategory.Fields.GUID)))
                ''WorkOrderNotes
                sb.Append(" OUTER APPLY (SELECT REPLACE((SELECT ")
                ' Selecting NoteText AS 'data()' with FOR XML PATH('') makes SQL Server join every
                ' matching note into one string, with a space between values. With no notes the
                ' result is NULL, and OUTER APPLY still keeps the work order row.
                sb.Append(Note.Fn(CommonSchema.Note.Fields.NoteText))
                sb.Append(" AS 'data()' FROM ")
                sb.Append(Note.TableName)
                sb.Append(WHERE)
                ' Both sides are table-qualified, so each note's RelatedRecordGUID is compared
                ' with the outer work order's GUID. Only notes attached to that work order are
                ' gathered.
                sb.Append(Note.Fn(CommonSchema.Note.Fields.RelatedRecordGUID, True))
                sb.Append("=")
                sb.Append(WO.Fn(CommonSchema.WorkOrderMain.Fields.GUID, True))
                ' FOR XML escapes carriage returns as &#x0D;, and this REPLACE turns them back
                ' into CHAR(13). Other escaped characters stay escaped.
                sb.Append(" FOR XML PATH ('')), '&#x0D;',CHAR(13)) AS ")
                ' The joined notes get the SecondarySearchField_WorkOrderNotes alias inside a
                ' derived table named WrkNts. The outer SELECT can reach the notes only through
                ' those two names.
                sb.Append(Fn(View.GlobalSearchWorkOrder.Fields.SecondarySearchField_WorkOrderNotes))
                sb.Append(") AS ")
                sb.Append(WrkNts)
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the member name, or that name prefixed with "GlobalSearchWorkOrder." when
        ''' includeViewName is set. For example, Fields.SecondarySearchField_SiteID becomes
        ''' "GlobalSearchWorkOrder.SecondarySearchField_SiteID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("GlobalSearchWorkOrder.", whichField.ToString())
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' Calls GetFields only while m_DbFields is Nothing, then returns the cached collection on
        ''' later calls.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                ' The lookup is by member name, so only members used as aliases in GetFields find
                ' an entry.
                Return m_DbFields(whichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Both interface names resolve to ViewNameShared.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

End Class
End Namespace
