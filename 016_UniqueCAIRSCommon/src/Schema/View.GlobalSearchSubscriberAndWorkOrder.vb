' Defines two global-search views, one over subscribers and one over work orders, each describing
' its output columns as a DBFieldCollection and tagging itself with the GlobalSearch action class.
' Each view's GetFields maps columns from its main table and lookup tables onto aliases from Fn,
' and adds a category column holding a constant or a CASE result. For subscribers,
' CreateViewSelectQueryText turns ViewFields into a SELECT and appends the joins and notes
' subquery those columns need, so a column added to GetFields must come from a table joined there.
' ViewFields builds the column list once per instance and keeps it in m_DbFields, which
' ViewFieldItem then reads by Fields member name.
Imports Unique.Utilities
Imports Unique.Utilities.Meta
Imports Unique.Utilities.Attributes
Imports Unique.Utilities.ADOMod
Imports Unique.Cairs.Utilities
Imports Unique.Utilities.Solr
Imports Unique.Utilities.GlobalSearch
Imports Unique.Meta.DBSchema
Imports Unique.Cairs.Common.Interfaces

Namespace Schema
Partial Public Class View

    ''' <summary>
    ''' This class defines a view to display the data for the global search
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class GlobalSearchSubscriber
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' The meta properties of this view
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            ' Returns a new MetaSchemaProperties on each call, with GlobalSearch added to its
            ' action classes.
            Dim metaProps As New MetaSchemaProperties
            metaProps.ActionClass.Add("GlobalSearch")
            Return metaProps
        End Function

        ''' <summary>
        ''' The columns which are part of the query.
        ''' </summary>
        ''' <remarks></remarks>
        Private Function GetFields() As DBFieldCollection

            ' Define the dataview for selection
            Dim ss As New SubscriberMain
            ' These table objects only supply column definitions through their indexers; each
            ' column added below must come from a table that CreateViewSelectQueryText joins.
            Dim os As New Site
            Dim oOrgData As New OrgData
            Dim op As New Profile
            Dim oTco As New TCOMain
            Dim ocoff As New CommandingOfficer

            ' GetFields is called only from ViewFields, which caches the result, so this
            ' collection is built once per view instance.
            Dim newDBFields As New DBFieldCollection
            With newDBFields
                .Add(ss(SubscriberMain.Fields.GUID))
                ' The category is a SQL string literal: the key from FnCategoryKey is wrapped in
                ' single quotes, so every row carries the same constant under the SolrCategory
                ' alias.
                .Add(DBField.CreateStringExpressionDBField($"'{Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.subscriber)}'", Fn(Fields.SolrCategory)))
                .Add(ss(SubscriberMain.Fields.SiteGUID))
                .Add(ss(SubscriberMain.Fields.OrganizationGUID))
                .Add(ss(SubscriberMain.Fields.CommandingOfficerGUID))
                ' TCOMain is reached through the organization and OrgTCOAssoc left joins, so
                ' TCOGuid is NULL when the subscriber has no organization or the organization has
                ' no TCO association.
                .Add(oTco(TCOMain.Fields.GUID), Fn(Fields.TCOGuid))
                ' SubscriberName_DbField receives its alias as an argument instead of through
                ' Add's second parameter.
                .Add(ss.SubscriberName_DbField(Fn(Fields.PrimarySearchField_Subscriber_Name)))
                ' Publishing_Option is not read as stored: CreateViewFieldFromEnum builds an
                ' expression from the Publish_Options enum type over the table-qualified column.
                .Add(New DBField(String.Empty, ADOMod.CreateViewFieldFromEnum(String.Empty, ss.Fn(SubscriberMain.Fields.Publishing_Option, True), GetType(DirectoryLine.Publish_Options)), Fn(Fields.SecondarySearchField_Publishing_Option)))
                .Add(ss(SubscriberMain.Fields.Last_Name), Fn(Fields.SecondarySearchField_Last_Name))
                .Add(ss(SubscriberMain.Fields.First_Name), Fn(Fields.SecondarySearchField_First_Name))
                .Add(ss(SubscriberMain.Fields.Middle_Name), Fn(Fields.SecondarySearchField_Middle_Name))
                .Add(ss(SubscriberMain.Fields.Job_Description), Fn(Fields.SecondarySearchField_Job_Description))
                .Add(ss(SubscriberMain.Fields.Alt_Sub_Number), Fn(Fields.SecondarySearchField_Alt_Sub_Number))
                .Add(ss(SubscriberMain.Fields.Rank), Fn(Fields.SecondarySearchField_Rank))
                .Add(ss(SubscriberMain.Fields.Branch), Fn(Fields.SecondarySearchField_Branch))
                .Add(ss(SubscriberMain.Fields.Grade), Fn(Fields.SecondarySearchField_Grade))
                .Add(ss(SubscriberMain.Fields.Rate), Fn(Fields.SecondarySearchField_Rate))
                .Add(ss(SubscriberMain.Fields.Email_Address), Fn(Fields.SecondarySearchField_Email_Address))
                .Add(ss(SubscriberMain.Fields.User_Name), Fn(Fields.SecondarySearchField_User_Name))
                .Add(ss(SubscriberMain.Fields.Contact_Phone_Number), Fn(Fields.SecondarySearchField_Contact_Phone_Number))
                .Add(ss(SubscriberMain.Fields.Key_Word), Fn(Fields.SecondarySearchField_Key_Word))
                .Add(ss(SubscriberMain.Fields.DateAdded), Fn(Fields.DateSearchField_DateAdded))
                .Add(ss(SubscriberMain.Fields.Account_Type), Fn(Fields.SecondarySearchField_Account_Type))
                .Add(ss(SubscriberMain.Fields.Comments), Fn(Fields.SecondarySearchField_Comments))
                .Add(ss(SubscriberMain.Fields.Subscriber_Misc_1), Fn(Fields.SecondarySearchField_Subscriber_Misc_1))
                .Add(ss(SubscriberMain.Fields.Subscriber_Misc_2), Fn(Fields.SecondarySearchField_Subscriber_Misc_2))
                .Add(ss(SubscriberMain.Fields.Subscriber_Misc_3), Fn(Fields.SecondarySearchField_Subscriber_Misc_3))
                .Add(ss(SubscriberMain.Fields.Subscriber_Misc_4), Fn(Fields.SecondarySearchField_Subscriber_Misc_4))
                .Add(ss(SubscriberMain.Fields.Subscriber_Misc_5), Fn(Fields.SecondarySearchField_Subscriber_Misc_5))
                ' From here on the columns come from joined tables; removing their join in
                ' CreateViewSelectQueryText would leave the SELECT naming a table that is not in
                ' its FROM clause.
                .Add(os(Site.Fields.Site), Fn(Fields.SecondarySearchField_Site))
                .Add(oOrgData(OrgData.Fields.Organization_Name), Fn(Fields.SecondarySearchField_Organization_Name))
                .Add(op(Profile.Fields.Profile_Name), Fn(Fields.SecondarySearchField_Profile_Name))
                .Add(oTco(TCOMain.Fields.Telephone_Control_Officer_Group), Fn(Fields.SecondarySearchField_Telephone_Control_Officer_Group))
                .Add(ocoff(CommandingOfficer.Fields.Commanding_Officer), Fn(Fields.SecondarySearchField_Commanding_Officer))
                ' The notes column is read from the derived table SubNts created by the OUTER
                ' APPLY in CreateViewSelectQueryText, so the alias used there and the one used
                ' here must stay equal.
                .Add(New DBField(SubNts, Fn(Fields.SecondarySearchField_SubscriberNotes), Fn(Fields.SecondarySearchField_SubscriberNotes)))
                .Add(ss(SubscriberMain.Fields.Certificate_User_Name), Fn(Fields.SecondarySearchField_Certificate_User_Name))
                .Add(ss(SubscriberMain.Fields.Certificate_Serial_Number), Fn(Fields.SecondarySearchField_Certificate_Serial_Number))
                .Add(ss(SubscriberMain.Fields.Certificate_EDIPI), Fn(Fields.SecondarySearchField_Certificate_EDIPI))
            End With
            Return newDBFields
        End Function

        ''' <summary>
        ''' Create the select query
        ''' </summary>
        ''' <param name="databaseType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Fresh table objects supply the table names and column names written into the
                ' join text.
                Dim ss As New SubscriberMain
                Dim os As New Site
                Dim oorg As New OrgData
                Dim ostcoAssoc As New OrgTCOAssoc
                Dim op As New Profile
                Dim oTco As New TCOMain
                Dim ocoff As New CommandingOfficer
                Dim oWNts As New Note

                Dim qrySB As New System.Text.StringBuilder(1024)
                ' The SELECT list comes from ViewFields, so the first call here also builds and
                ' caches the field list.
                qrySB.Append(CreateSelectClause(ViewFields, databaseType))
                qrySB.Append(FROM)
                ' Site is the one inner join, so a subscriber whose SiteGUID matches no site row
                ' is left out of the view; the left outer joins below keep the subscriber and give
                ' NULL columns instead.
                qrySB.Append(SQLInnerJoin(ss.TableName, ss.Fn(SubscriberMain.Fields.SiteGUID), os.TableName, os.Fn(Site.Fields.GUID), True))
                qrySB.Append(SQLLeftOuterJoin(ss.TableName, ss.Fn(SubscriberMain.Fields.OrganizationGUID), oorg.TableName, oorg.Fn(OrgData.Fields.GUID)))
                qrySB.Append(SQLLeftOuterJoin(ss.TableName, ss.Fn(SubscriberMain.Fields.ProfileGUID), op.TableName, op.Fn(Profile.Fields.GUID)))
                ' Must follow the OrgData join because it joins on that table. An organization
                ' with two OrgTCOAssoc rows yields two rows for each of its subscribers, one per
                ' TCO, differing in TCOGuid and the TCO group name.
                qrySB.Append(SQLLeftOuterJoin(oorg.TableName, oorg.Fn(OrgData.Fields.GUID), ostcoAssoc.TableName, ostcoAssoc.Fn(OrgTCOAssoc.Fields.OrgGUID)))
                qrySB.Append(SQLLeftOuterJoin(ostcoAssoc.TableName, ostcoAssoc.Fn(OrgTCOAssoc.Fields.TCOGUID), oTco.TableName, oTco.Fn(TCOMain.Fields.GUID)))
                qrySB.Append(SQLLeftOuterJoin(ss.TableName, ss.Fn(SubscriberMain.Fields.CommandingOfficerGUID), ocoff.TableName, ocoff.Fn(CommandingOfficer.Fields.GUID)))
                ' OUTER APPLY runs the notes subquery once per subscriber row and, unlike CROSS
                ' APPLY, keeps subscribers with no notes, whose notes column is then NULL. Naming
                ' the column 'data()' under FOR XML PATH('') makes SQL Server join all matching
                ' NoteText values into one space-separated string instead of emitting XML
                ' elements.
                qrySB.Append(" OUTER APPLY (SELECT REPLACE((SELECT ")
                qrySB.Append(oWNts.Fn(Note.Fields.NoteText))
                qrySB.Append(" AS 'data()' FROM ")
                qrySB.Append(oWNts.TableName)
                qrySB.Append(WHERE)
                ' Correlates each note to the outer subscriber row through the note's
                ' RelatedRecordGUID.
                qrySB.Append(oWNts.Fn(Note.Fields.RelatedRecordGUID, True))
                qrySB.Append("=")
                qrySB.Append(ss.Fn(SubscriberMain.Fields.GUID, True))
                ' FOR XML writes carriage returns as the entity &#x0D;. REPLACE turns them back
                ' into CHAR(13) so multi-line notes keep their line breaks.
                qrySB.Append(" FOR XML PATH ('')), '&#x0D;',CHAR(13)) AS ")
                ' The inner alias names the concatenated column and the outer alias SubNts names
                ' the derived table; GetFields reads the column through that pair.
                qrySB.Append(Fn(Fields.SecondarySearchField_SubscriberNotes))
                qrySB.Append(") AS ")
                qrySB.Append(SubNts)

                Return qrySB.ToString
            End Get
        End Property

        ''' <summary>
        ''' Fn method to return the field name; add View nam,e to the field name if the parameter is set to true
        ''' </summary>
        ''' <param name="whichField">Field enum to represent a field</param>
        ''' <param name="includeViewName">Indicates whether the view name is to be included in the field name</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Information("Fn method to return the field name; add View nam,e to the field name if the parameter is set to true", "", "13-Feb-2012")>
        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.TCOGuid) returns "TCOGuid", and Fn(Fields.TCOGuid, True)
                ' returns "GlobalSearchSubscriber.TCOGuid". GetFields uses the unqualified form as
                ' column aliases, so renaming an enum member renames the output column.
                If includeViewName = True Then
                    Return "GlobalSearchSubscriber." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Listing of database columns which comprise the view
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The first access builds the columns through GetFields and stores them in
                ' m_DbFields; later accesses return that stored collection without rebuilding it.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Return the DBfields based on a Fields enum item passed in
        ''' </summary>
        ''' <param name="whichField">Fields enum value</param>
        ''' <value></value>
        ''' <returns>DBField</returns>
        ''' <remarks></remarks>
        Public Overloads ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Filling m_DbFields through ViewFields keeps the lazy build in one place. Lookup
                ' uses the member's name, the same string Fn gives as alias, so columns added
                ' without a Fields alias, such as SiteGUID, cannot be reached here.
                If IsNothing(m_DbFields) = True Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Return the view name.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' Every instance reports the same shared name.
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Each member names one column added in GetFields; its name is used verbatim both as the
        ''' SQL alias through Fn and as the lookup key in ViewFieldItem.
        ''' </summary>
        Public Enum Fields
            SolrCategory
            TCOGuid
            PrimarySearchField_Subscriber_Name
            SecondarySearchField_Publishing_Option
            SecondarySearchField_Last_Name
            SecondarySearchField_First_Name
            SecondarySearchField_Middle_Name
            SecondarySearchField_Job_Description
            SecondarySearchField_Alt_Sub_Number
            SecondarySearchField_Rank
            SecondarySearchField_Branch
            SecondarySearchField_Grade
            SecondarySearchField_Rate
            SecondarySearchField_Email_Address
            SecondarySearchField_User_Name
            SecondarySearchField_Contact_Phone_Number
            SecondarySearchField_Key_Word
            DateSearchField_DateAdded
            SecondarySearchField_Account_Type
            SecondarySearchField_Comments
            SecondarySearchField_Subscriber_Misc_1
            SecondarySearchField_Subscriber_Misc_2
            SecondarySearchField_Subscriber_Misc_3
            SecondarySearchField_Subscriber_Misc_4
            SecondarySearchField_Subscriber_Misc_5
            SecondarySearchField_Site
            SecondarySearchField_Organization_Name
            SecondarySearchField_Profile_Name
            SecondarySearchField_Telephone_Control_Officer_Group
            SecondarySearchField_Commanding_Officer
            SecondarySearchField_SubscriberNotes
            SecondarySearchField_Certificate_User_Name
            SecondarySearchField_Certificate_Serial_Number
            SecondarySearchField_Certificate_EDIPI
        End Enum
    End Class

    ''' <summary>
    ''' This class defines a search view for the Work Order, Service Order and CEA data
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class GlobalSearchWorkOrder
        Implements IClsDatabaseView, IClsDataDefinition

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The meta properties of this view
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' Tagged with the same GlobalSearch action class as GlobalSearchSubscriber.
            Dim metaProps As New MetaSchemaProperties
            metaProps.ActionClass.Add("GlobalSearch")
            Return metaProps
        End Function

        ''' <summary>
        ''' The columns which are part of the query.
        ''' </summary>
        ''' <remarks></remarks>
        Private Function GetFields() As DBFieldCollection

            ' Define the dataview for selection
            Dim wo As New WorkOrderMain
            ' These table objects only supply column definitions; the work order's foreign-key
            ' GUID columns below relate the rows to them.
            Dim wf As New WorkFlowMain
            Dim os As New Site
            Dim ou As New User
            Dim ob As New Building
            Dim osw As New Switch
            Dim oorgdata As New OrgData
            Dim osub As New SubscriberMain
            Dim oba As New BillingAccount()
            Dim othcoa As New TCOMain
            Dim owoc As New WorkOrderCategory

            ' add them to the list
            Dim newDBFields As New DBFieldCollection
            ' As in the subscriber view, the key and foreign-key GUID columns are added under
            ' their own names, and the searchable columns under aliases from Fn.
            With newDBFields
                .Add(wo(WorkOrderMain.Fields.GUID))
                ' Rows with IsTroubleTicket equal to 1 get the Trouble_Ticket category key; any
                ' other value, including 0 or NULL, falls to ELSE and gets the Work_Order key. The
                ' alias comes from SolrConstants.Fn rather than from this class's Fn.
                .Add(
                    DBField.CreateStringExpressionDBField(
                        $"CASE {wo.Fn(WorkOrderMain.Fields.IsTroubleTicket)} WHEN 1 THEN '{SearchCategoryDefinition.FnCategoryKey(SearchCategoryDefinition.CategoryKey.Trouble_Ticket)}' ELSE '{SearchCategoryDefinition.FnCategoryKey(SearchCategoryDefinition.CategoryKey.Work_Order)}' END", SolrConstants.Fn(SolrConstants.Fields.SolrCategory)))
                .Add(wo(WorkOrderMain.Fields.SiteGUID))
                .Add(wo(WorkOrderMain.Fields.WorkFlowGUID))
                .Add(wo(WorkOrderMain.Fields.Created_By_User_GUID))
                .Add(wo(WorkOrderMain.Fields.BuildingGUID))
                .Add(wo(WorkOrderMain.Fields.SwitchGUID))
                .Add(wo(WorkOrderMain.Fields.OrganizationGUID))
                .Add(wo(WorkOrderMain.Fields.SubscriberGUID))
                .Add(wo(WorkOrderMain.Fields.AccountGUID))
                .Add(wo(WorkOrderMain.Fields.WorkOrderCategoryGUID))
                .Add(wo(WorkOrderMain.Fields.TCOGuid))
                .Add(wo(WorkOrderMain.Fields.Order_Number), Fn(Fields.PrimarySearchField_Order_Number))
                .Add(wo(WorkOrderMain.Fields.Description), Fn(Fields.SecondarySearchField_Description))
                ' Current_Status is not read as stored: CreateViewFieldFromEnum builds an
                ' expression from the CurrentStatus enum type over the table-qualified column, and
                ' the result is added as a string expression column.
                .Add(DBField.CreateStringExpressionDBField(
                    ADOMod.CreateViewFieldFromEnum(String.Empty, wo.Fn(WorkOrderMain.Fields.Current_Status, True),
                                                   GetType(WorkOrderMain.CurrentStatus)),
                              Fn(Fields.SecondarySearchField_Current_Status)))
                .Add(wo(WorkOrderMain.Fields.Alternate_Order_Number), Fn(Fields.SecondarySearchField_Alternate_Order_Number))
                .Add(wo(WorkOrderMain.Fields.Contact_Name), Fn(Fields.SecondarySearchField_Contact_Name))
                .Add(wo(WorkOrderMain.Fields.Contact_Phone), Fn(Fields.SecondarySearchField_Contact_Phone))
                .Add(wo(WorkOrderMain.Fields.Open_Date), Fn(Fields.DateSearchField_Open_Date))
                .Add(wo(WorkOrderMain.Fields.Close_Date), Fn(Fields.DateSearchField_Close_Date))
                .Add(wo(WorkOrderMain.Fields.System_Open_Date), Fn(Fields.DateSearchField_System_Open_Date))
                .Add(wo(WorkOrderMain.Fields.System_Close_Date), Fn(Fields.DateSearchField_System_Close_Date))
                .Add(wo(WorkOrderMain.Fields.Due_Date), Fn(Fields.DateSearchField_Due_Date))
                .Add(wo(WorkOrderMain.Fields.Portal_Request), Fn(Fields.SecondarySearchField_Portal_Request))
                .Add(wo(WorkOrderMain.Fields.Order_Trouble_Misc_1), Fn(Fields.SecondarySearchField_Order_Trouble_Misc_1))
                .Add(wo(WorkOrderMain.Fields.Order_Trouble_Misc_2), Fn(Fields.SecondarySearchField_Order_Trouble_Misc_2))
                .Add(wo(WorkOrderMain.Fields.Order_Trouble_Misc_3), Fn(Fields.SecondarySearchField_Order_Trouble_Misc_3))
                .Add(wo(WorkOrderMain.Fields.Order_Trouble_Misc_4), Fn(Fields.SecondarySearchField_Order_Trouble_Misc_4))
                .Add(wo(WorkOrderMain.Fields.Order_Trouble_Misc_5), Fn(Fields.SecondarySearchField_Order_Trouble_Misc_5))
                .Add(wo(WorkOrderMain.Fields.Order_Trouble_Misc_6), Fn(Fields.SecondarySearchField_Order_Trouble_Misc_6))
                .Add(wo(WorkOrderMain.Fields.Order_Trouble_Misc_7), Fn(Fields.SecondarySearchField_Order_Trouble_Misc_7))
                .Add(wo(WorkOrderMain.Fields.Order_Trouble_Misc_8), Fn(Fields.SecondarySearchField_Order_Trouble_Misc_8))
                .Add(wo(WorkOrderMain.Fields.Order_Trouble_Misc_9), Fn(Fields.SecondarySearchField_Order_Trouble_Misc_9))
                .Add(wo(WorkOrderMain.Fields.Order_Trouble_Misc_10), Fn(Fields.SecondarySearchField_Order_Trouble_Misc_10))
                ' Columns from here on come from the tables the work order refers to through its
                ' GUID columns, each under a SecondarySearchField alias.
                .Add(os(Site.Fields.Site), Fn(Fields.SecondarySearchField_Site))
                .Add(wf(WorkFlowMain.Fields.WorkFlow_Name), Fn(Fields.SecondarySearchField_WorkFlow_Name))
                ' The creating user is shown by user name, taken from User through
                ' Created_By_User_GUID.
                .Add(ou(User.Fields.User_Name), Fn(Fields.SecondarySearchField_Created_By_User))
                .Add(ob(Building.Fields.Building_Name), Fn(Fields.SecondarySearchField_Building_Name))
                .Add(osw(Switch.Fields.Switch_Name), Fn(Fields.SecondarySearchField_Switch_Name))
                .Add(oorgdata(OrgData.Fields.Organization_Name), Fn(Fields.SecondarySearchField_Organization_Name))
                ' Last and first names belong to the subscriber the order refers to through
                ' SubscriberGUID.
                .Add(osub(SubscriberMain.Fields.Last_Name), Fn(Fields.SecondarySearchField_Last_Name))
                .Add(osub(SubscriberMain.Fields.First_Name), Fn(Fields.SecondarySearchField_First_Name))
                ' The billing account column is fetched through DBFieldItem rather than the
                ' indexer used for the other tables.
                .Add(oba.DBFieldItem(BillingAccount.Fields.Account_Number), Fn(Fields.SecondarySearchField_Account_Number))
                .Add(owoc(WorkOrderCategory.Fields.Work_Order_Category), Fn(Fields.SecondarySearchField_Work_Order_Category))
                .Add(othcoa(TCOMain.Fields.Telephone_Control_Officer_Group), Fn(Fields.SecondarySearchField_Telephone_Control_Officer_Group))
                ' Like the subscriber notes column, this one is read from the derived table
                ' WrkNts, with the column name and alias both taken from Fn.
                .Add(New DBField(WrkNts, Fn(Fields.SecondarySearchField_WorkOrderNotes), Fn(Fields.SecondarySearchField_WorkOrderNotes)))
            End With
            Return newDBFields
        End Function

    End Class

End Class

End Namespace
