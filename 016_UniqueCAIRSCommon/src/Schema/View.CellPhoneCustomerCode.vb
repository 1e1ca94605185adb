' Defines a database view listing cell phones with their site, organization, billing customer code
' and subscriber details. GetFields builds the column list, and ViewFields builds it only once,
' caching it in m_DbFields. CreateViewSelectQueryText passes that list to CreateSelectClause and
' then appends the joins and filters. ViewFieldItem and Fn address columns by Fields member names,
' which GetFields also uses as the column names in the view. DependentViews names
' SubscribersTCOResolved because the query reads subscriber data from that view.
Option Strict On
Option Explicit On

Imports System.Text
Imports Unique.Utilities


Namespace Schema
Partial Public Class View

    Partial Public Class CellPhoneCustomerCode : Implements IClsDatabaseView, IClsDependentViews

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim s As New Meta.DBSchema.MetaSchemaProperties
            s.ActionClass.Add("CellPhone")
            Return s
        End Function

        Private Function GetFields() As DBFieldCollection

            ' Each Add pairs a source field from the nested ViewSchema with a view column named
            ' after a Fields member, and that name is the key ViewFieldItem later looks up.
            Dim subSchema As New View.CellPhoneCustomerCode.ViewSchema
            Dim ff As New DBFieldCollection
            ff.Add(subSchema.CellPhone(CellPhoneMain.Fields.GUID), Fields.GUID.ToString) 'Must be the first Field
            ff.Add(subSchema.Site(Site.Fields.Site), Fields.Site.ToString)
            ff.Add(subSchema.OrgPath(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
            ff.Add(subSchema.OrgPath(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString)
            ff.Add(subSchema.BillingCustomerCode(BillingCustomerCode.Fields.Customer_Code), Fields.Customer_Code.ToString)
            ff.Add(subSchema.CellPhone(CellPhoneMain.Fields.Telephone_Number), Fields.Telephone_Number.ToString)
            ' Builds SQL text, not a value: the subscriber's first-name column, a single space and
            ' the last-name column, joined with +.
            Dim SubscriberFullName = String.Format(String.Format("{0} + ' ' + {1}", subSchema.SubTCOResolved.Fn(SubscriberMain.Fields.First_Name, True), subSchema.SubTCOResolved.Fn(SubscriberMain.Fields.Last_Name, True)))
            ' The field has no table name, so it carries the concatenation expression itself under
            ' the view column name Subscriber.
            ff.Add(New DBField(String.Empty _
                                , SubscriberFullName _
                                , Fields.Subscriber.ToString _
                                , GetType(String)))

            ff.Add(subSchema.SubTCOResolved.ViewFieldItem(SubscriberMain.Fields.Job_Description), Fields.Job_Description.ToString)
            ff.Add(subSchema.CellPhone(CellPhoneMain.Fields.Cell_Misc_1), Fields.Cell_Misc_1.ToString)
            ff.Add(subSchema.CellPhone(CellPhoneMain.Fields.Cell_Misc_2), Fields.Cell_Misc_2.ToString)
            ff.Add(subSchema.CellPhone(CellPhoneMain.Fields.Cell_Misc_3), Fields.Cell_Misc_3.ToString)
            ff.Add(subSchema.CellPhone(CellPhoneMain.Fields.Cell_Misc_4), Fields.Cell_Misc_4.ToString)
            ff.Add(subSchema.CellPhone(CellPhoneMain.Fields.Cell_Misc_5), Fields.Cell_Misc_5.ToString)

            Return ff

        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sb As New System.Text.StringBuilder(1024)
                sb.Append(CreateSelectClause(ViewFields, databaseType, isExcludeDeleteDate:=True))

                ' Enum arguments format as their member names, so CellPhoneMain.Fields.SiteGUID
                ' becomes SiteGUID. The nested joins resolve as follows. BilledAssignment reaches
                ' BillingCustomerCode through CustomerCodeBilledAssignmentAssoc. OrgData,
                ' CellPhoneMain and Site are joined by SiteGUID and OrganizationGUID. That block
                ' is right-joined to the billing side on Telephone_Number = Item_Number_or_Name,
                ' and subscribers are left-joined by SubscriberGUID. The WHERE keeps Item_Type
                ' '12' (the byte as quoted text) with no Delete_Date, so a phone with no such
                ' assignment has NULLs there and does not appear.
                sb.Append(String.Format(" FROM {0} INNER JOIN {1}  
                        INNER JOIN {2} ON {3}.{4} = 
                            {5}.{6} ON {7}.{8} = 
                            {9}.{10} 
                        RIGHT OUTER JOIN {11} INNER JOIN {12} INNER JOIN {13}  
                            ON {14}.{15} = {16}.{17} 
                            ON {18}.{19} = {20}.{21} 
                            ON {22}.{23} = {24}.{25} 
                        LEFT OUTER JOIN {26} ON {27}.{28} = {29}.{30} 
                        WHERE ({31}.{32} = '{33}') 
                            AND ({34}.{35} IS NULL)",
                                        "BilledAssignment", "CustomerCodeBilledAssignmentAssoc", "BillingCustomerCode", "CustomerCodeBilledAssignmentAssoc", CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID, "BillingCustomerCode", BillingCustomerCode.Fields.GUID, "BilledAssignment", BilledAssignment.Fields.GUID, "CustomerCodeBilledAssignmentAssoc", CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID, "OrgData", "CellPhoneMain", "Site", "CellPhoneMain", CellPhoneMain.Fields.SiteGUID, "Site", Site.Fields.GUID, "OrgData", OrgData.Fields.GUID, "CellPhoneMain", CellPhoneMain.Fields.OrganizationGUID, "CellPhoneMain", CellPhoneMain.Fields.Telephone_Number, "BilledAssignment", BilledAssignment.Fields.Item_Number_or_Name.ToString, "SubscribersTCOResolved", "SubscribersTCOResolved", SubscriberMain.Fields.GUID, "CellPhoneMain", CellPhoneMain.Fields.SubscriberGUID, "BilledAssignment", BilledAssignment.Fields.Item_Type, CByte(12).ToString, "BilledAssignment", BilledAssignment.Fields.Delete_Date.ToString))

                Return sb.ToString

            End Get
        End Property

        ''' <summary>
        ''' Builds the name from the enum member alone, without consulting ViewFields; this matches
        ''' because GetFields names columns after Fields members. For example, Fn(Fields.Site, True)
        ''' gives "CellPhoneCustomerCode.Site".
        ''' </summary>
        Public ReadOnly Property Fn _
            (whichField As Fields _
             , Optional includeViewName As Boolean = False) As String

            Get
                If includeViewName Then
                    Return "CellPhoneCustomerCode" & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get

        End Property

        ''' <summary>
        ''' Builds the list on first access and keeps it in m_DbFields, so every later caller,
        ''' including ViewFieldItem, shares one collection.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Goes through ViewFields so the cache is filled, then finds the field by the enum
        ''' member's name text.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' The query joins SubscribersTCOResolved, so that view is reported as the one this view
        ''' depends on.
        ''' </summary>
        Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim lst As New List(Of IClsDatabaseView)
            lst.Add(New View.SubscribersTCOResolved)
            Return lst
        End Function
        ''' <summary>
        ''' Member names serve both as the view's column names and as the keys used by ViewFieldItem
        ''' and Fn.
        ''' </summary>
        Public Enum Fields
            GUID
            Site
            Organization_Name
            Organization_Path
            Customer_Code
            Telephone_Number
            Subscriber
            Job_Description
            Cell_Misc_1
            Cell_Misc_2
            Cell_Misc_3
            Cell_Misc_4
            Cell_Misc_5
            Fn_CustomerCodes_GUID
        End Enum
    End Class

End Class
End Namespace
