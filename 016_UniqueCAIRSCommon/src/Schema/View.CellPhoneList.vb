' Defines the cell phone list view: each phone with its site, organization, subscriber name and
' job, plus the billing account of a matching open billed assignment. GetFields builds the column
' list once, and ViewFields caches it in m_DbFields. Fn and ViewFieldItem read names from that
' cached list. CreateViewSelectQueryText appends joins to a derived table aliased by TempView,
' whose column aliases must match the three TempView fields GetFields declares.
' FnPrimaryRecordField points callers at the telephone number column.
Option Strict On
Option Explicit On
Option Infer On

Imports System.Text
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities


Namespace Schema
Partial Public Class View
    Partial Public Class CellPhoneList : Implements IClsDatabaseView, IClsPrimaryRecord

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim s As New Meta.DBSchema.MetaSchemaProperties
            s.ActionClass.Add("CellPhone")
            Return s
        End Function

        ''' <summary>
        ''' Default property, so an instance can be indexed as list(Fields.Site). Unlike the sibling
        ''' views, it reads NameInView from the stored DBField rather than using the enum text, and
        ''' prefixes ViewName only when asked. For example, Fn(Fields.Telephone_Number) returns the
        ''' stored name Telephone_Number.
        ''' </summary>
        Default Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields _
            , Optional ByVal IncludeTableInName As Boolean = False) As String

            Get
                Dim fldName As String = ViewFieldItem(WhichField).NameInView
                If IncludeTableInName Then fldName = ViewName & "." & fldName
                Return fldName
            End Get
        End Property

        ''' <summary>
        ''' Reads through ViewFields so the cache exists, then finds the field by the enum member's
        ''' name text.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Based on a user request redesigned the view to never show all charges rather on the display form user will have an option to see charge history. 
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText _
            (ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                ' These instances only supply table names, view names and qualified column names
                ' for the template.
                Dim clsCellPhoneMain As New CellPhoneMain
                Dim clsSite As New Site
                Dim clsSubscribers As New View.SubscribersTCOResolved
                Dim clsBilledAssignment As New BilledAssignment
                Dim clsBillingAccount As New BillingAccount
                Dim clsBilledAssignmentAccounts As New BilledAssignmentAccounts
                Dim clsOrg As New OrgData

                Dim sb As New StringBuilder(3500)
                sb.Append(CreateSelectClause(ViewFields, databaseType, isExcludeDeleteDate:=True))

                ' Placeholders 0 to 9 inner-join CellPhoneMain to Site, so a phone without a
                ' matching site is dropped; OrgData and SubscribersTCOResolved are left-joined and
                ' may leave NULLs. Placeholders 10 to 44 build the derived table: BilledAssignment
                ' left-joined to BilledAssignmentAccounts, BillingAccount and OrgData, with
                ' ChargeType labels for 0 to 3 and NULL otherwise. Its WHERE keeps Item_Type 12 or
                ' NULL, a set Billing_Start_Date, no Billing_End_Date and no Delete_Date. A phone
                ' matching two such rows appears twice; one matching none appears once with NULL
                ' billing columns.
                Const sqlTemp As String =
                    " FROM {0} INNER JOIN
                         {1} ON {2} = {3} LEFT OUTER JOIN
                         {4} ON {5} = {6} LEFT OUTER JOIN          
                         {7}  ON {8} = {9} LEFT OUTER JOIN
                             (SELECT {10}, {11}, 
                                     {12}, {13} AS {14}, 
                                     CASE {15} WHEN {16} THEN 'All Charges' 
                                        WHEN {17} THEN 'Recurring Charges' WHEN {18} THEN 'One Time Charges'
                                        WHEN {19} THEN 'Call Charges' ELSE NULL END AS {20}, 
                                     {21}, {22}, 
                                     {23}, {24} AS {25}, 
                                     {26} AS {27}
                               FROM {28} LEFT OUTER JOIN
                                    {29} ON {30} = {31} LEFT OUTER JOIN
                                    {32} ON {33} =  {34} LEFT OUTER JOIN
                                    {35} ON {36} = {37} 
                               WHERE ({38} = {39} 
                                    OR {40} IS NULL) 
                                    AND ({41} IS NOT NULL) 
                                    AND ({42} IS NULL) 
                                    AND ({43} IS NULL)) AS {44} 
                                    ON {45} = {46}.Item_Number_or_Name"

                ' Arguments follow placeholder order, so inserting a column means adding template
                ' text and argument at the same index and renumbering everything after it. CByte
                ' values format as bare numbers, so the CASE and Item_Type tests compare against
                ' unquoted 0 to 3 and 12.
                sb.Append(String.Format(sqlTemp,
                                    clsCellPhoneMain.TableName, clsSite.TableName, clsCellPhoneMain.Fn(CellPhoneMain.Fields.SiteGUID, True), clsSite.Fn(Site.Fields.GUID, True),
                                    clsOrg.TableName, clsCellPhoneMain.Fn(CellPhoneMain.Fields.OrganizationGUID, True), clsOrg.Fn(OrgData.Fields.GUID, True),
                                    clsSubscribers.ViewName, clsCellPhoneMain.Fn(CellPhoneMain.Fields.SubscriberGUID, True), clsSubscribers.Fn(SubscriberMain.Fields.GUID, True),
                                    clsBilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name, True), clsBilledAssignment.Fn(BilledAssignment.Fields.Item_Type, True),
                                    clsBillingAccount.Fn(BillingAccount.Fields.Account_Number, True), clsBillingAccount.Fn(BillingAccount.Fields.GUID, True), Fields.BillingAccountGUID.ToString,
                                    clsBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.ChargeType), CByte(0), CByte(1), CByte(2), CByte(3), clsBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.ChargeType),
                                    clsBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, True), clsBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, True),
                                    clsBillingAccount.Fn(BillingAccount.Fields.Account_Type, True), clsOrg.Fn(OrgData.Fields.GUID, True), Fields.OrganizationGUID.ToString, clsOrg.Fn(OrgData.Fields.Organization_Name, True), Fields.Organization.ToString,
                                    clsBilledAssignment.TableName, clsBilledAssignmentAccounts.TableName, clsBilledAssignment.Fn(BilledAssignment.Fields.GUID, True), clsBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, True),
                                    clsBillingAccount.TableName, clsBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, True), clsBillingAccount.Fn(BillingAccount.Fields.GUID, True),
                                    clsOrg.TableName, clsBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID, True), clsOrg.Fn(OrgData.Fields.GUID, True),
                                    clsBilledAssignment.Fn(BilledAssignment.Fields.Item_Type, True), CByte(12), clsBilledAssignment.Fn(BilledAssignment.Fields.Item_Type, True), clsBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, True),
                                    clsBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, True), clsBilledAssignment.Fn(BilledAssignment.Fields.Delete_Date, True), TempView, clsCellPhoneMain.Fn(CellPhoneMain.Fields.Telephone_Number, True), TempView))

                Return sb.ToString

            End Get
        End Property


        Public ReadOnly Property ViewFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Each column is named after a Fields member so ViewFieldItem can find it by that text.
        ''' m_DbFields is assigned here as well as returned, so ViewFields ends up storing this same
        ''' collection.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim clsCellPhoneMain As New CellPhoneMain
            Dim clsSite As New Site
            Dim clsSubscriber As New View.SubscribersTCOResolved
            Dim clsOrgData As New OrgData

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(clsCellPhoneMain(CellPhoneMain.Fields.GUID), Fields.GUID.ToString) 'Must be first field copied to view
            m_DbFields.Add(clsCellPhoneMain(CellPhoneMain.Fields.SiteGUID), Fields.SiteGUID.ToString)
            m_DbFields.Add(clsSite(Site.Fields.Site), Fields.Site.ToString)
            m_DbFields.Add(clsOrgData(OrgData.Fields.Organization_Name), Fields.Organization.ToString)
            m_DbFields.Add(clsCellPhoneMain(CellPhoneMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
            m_DbFields.Add(clsCellPhoneMain(CellPhoneMain.Fields.Telephone_Number), Fields.Telephone_Number.ToString)

            ' The subscriber's first and last name columns are joined with a space in SQL and
            ' stored as a field with no table name, under the column name Subscriber.
            Dim SubscriberFullName = String.Format(String.Format("{0} + ' ' + {1}", clsSubscriber.Fn(SubscriberMain.Fields.First_Name, True), clsSubscriber.Fn(SubscriberMain.Fields.Last_Name, True)))
            m_DbFields.Add(New DBField(String.Empty _
                                        , SubscriberFullName _
                                        , Fields.Subscriber.ToString _
                                        , GetType(String)))

            ' Built by hand from the subscriber view's name and the unqualified column name
            ' returned by Fn, rather than copied from that view's field list.
            m_DbFields.Add(New DBField(clsSubscriber.ViewName _
                                    , clsSubscriber.Fn(SubscriberMain.Fields.Job_Description) _
                                    , Fields.Job_Description.ToString _
                                    , GetType(String)))

            m_DbFields.Add(clsCellPhoneMain(CellPhoneMain.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
            m_DbFields.Add(clsCellPhoneMain(CellPhoneMain.Fields.Cell_Misc_1), Fields.Cell_Misc_1.ToString)
            m_DbFields.Add(clsCellPhoneMain(CellPhoneMain.Fields.Cell_Misc_2), Fields.Cell_Misc_2.ToString)
            m_DbFields.Add(clsCellPhoneMain(CellPhoneMain.Fields.Cell_Misc_3), Fields.Cell_Misc_3.ToString)
            m_DbFields.Add(clsCellPhoneMain(CellPhoneMain.Fields.Cell_Misc_4), Fields.Cell_Misc_4.ToString)
            m_DbFields.Add(clsCellPhoneMain(CellPhoneMain.Fields.Cell_Misc_5), Fields.Cell_Misc_5.ToString)

            ' These three read from the derived table. Account_Number is the unaliased
            ' BillingAccount column, Billing_Start_Date comes from BilledAssignmentAccounts, and
            ' BillingAccountGUID matches the alias set in the subquery. Renaming either side
            ' leaves the select list pointing at a column the subquery no longer has.
            m_DbFields.Add(New DBField(TempView, Fields.Account_Number.ToString, Fields.Account_Number.ToString, GetType(String)))
            m_DbFields.Add(New DBField(TempView, Fields.Billing_Start_Date.ToString, Fields.Billing_Start_Date.ToString, GetType(Date)))
            m_DbFields.Add(New DBField(TempView, Fields.BillingAccountGUID.ToString, Fields.BillingAccountGUID.ToString, GetType(Guid)))
            m_DbFields.Add(clsSite(Site.Fields.ResourceManagerGUID), Fields.ResourceManagerGUID.ToString)

            Return m_DbFields

        End Function


        Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Returns the unqualified telephone number column name, read through Fn from the stored
        ''' field.
        ''' </summary>
        Public ReadOnly Property FnPrimaryRecordField As String Implements IClsPrimaryRecord.FnPrimaryRecordField
            Get
                Return Fn(Fields.Telephone_Number, False)
            End Get
        End Property

        ''' <summary>
        ''' Member names are the lookup keys and column names; GetFields, not this enum, decides
        ''' which columns exist.
        ''' </summary>
        Public Enum Fields
            BillingAccountGUID
            OrganizationGUID
            Organization
            GUID
            SiteGUID
            Site
            Telephone_Number
            Subscriber
            Job_Description
            SubscriberGUID
            Cell_Misc_1
            Cell_Misc_2
            Cell_Misc_3
            Cell_Misc_4
            Cell_Misc_5
            Account_Number
            Billing_Start_Date
            ResourceManagerGUID
            UserGUID
        End Enum
    End Class
End Class
End Namespace
