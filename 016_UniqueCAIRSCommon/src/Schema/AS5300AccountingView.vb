' Describes a database view that lists AS5300 phones with their switch name and, where present,
' the billing account, organization, site and billing dates of their billing assignment. GetFields
' builds the column list, storing each source field under a name taken from the Fields enum.
' ViewFields builds that list once and keeps it, and both ViewFieldItem and
' CreateViewSelectQueryText read through the cached copy. CreateViewSelectQueryText turns the
' columns into a SELECT clause, then appends the joins and a WHERE filter that keeps phones with
' no billing data and phones whose billing period covers the current date.
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports System.Text
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid.RowLayoutDesigner
Imports Infragistics.Shared
Imports Infragistics.Documents.Excel
Imports Unique.Utilities
Imports Unique.CoreBase.Root.BusinessCore
Imports Unique.CUtil
Imports System.ComponentModel.Design
Imports Unique.Utilities.ClsExpression
Imports Unique.CoreBase.Root.DAOCore
Namespace Schema
Partial Public Class View

    Partial Public Class AS5300AccountingView
        Implements IClsDatabaseView
        Implements Global.Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds a new collection on every call. Each Add pairs a ViewSchema field definition with
        ''' the alias from Fields, and that alias is the key ViewFieldItem later looks up:
        ''' AS5300Phone's User_Directory_Number, for example, is stored under "Directory_Number".
        ''' The local m_DbFields shadows the class field and is kept only when ViewFields assigns
        ''' the result.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim schema As New ViewSchema()
            Dim m_DbFields As New Utilities.DBFieldCollection
            m_DbFields.Add(schema.AS5300Phone(AS5300Phone.Fields.GUID), Fields.GUID.ToString)
            m_DbFields.Add(schema.AS5300Phone(AS5300Phone.Fields.User_Directory_Number), Fields.Directory_Number.ToString)
            m_DbFields.Add(schema.OrgData(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
            m_DbFields.Add(schema.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            m_DbFields.Add(schema.Site(Site.Fields.Site), Fields.Site.ToString)
            m_DbFields.Add(schema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)
            m_DbFields.Add(schema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString)
            m_DbFields.Add(schema.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
            m_DbFields.Add(schema.AS5300Phone(AS5300Phone.Fields.Domain), Fields.Domain.ToString)
            m_DbFields.Add(schema.AS5300Phone(AS5300Phone.Fields.Type), Fields.Type.ToString)
            m_DbFields.Add(schema.AS5300Phone(AS5300Phone.Fields.First_Name), Fields.First_Name.ToString)
            m_DbFields.Add(schema.AS5300Phone(AS5300Phone.Fields.Last_Name), Fields.Last_Name.ToString)

            Return m_DbFields
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim strSQLBuilder As New StringBuilder(1024)
                ' The columns come from the cached ViewFields, so a field added in GetFields shows
                ' up here. databaseType reaches only this clause; the WHERE text below is fixed
                ' and uses GETDATE().
                strSQLBuilder.Append(View.CreateSelectClause(ViewFields, databaseType))
                strSQLBuilder.Append([FROM])
                Dim schema As New ViewSchema
                ' joinsQ is given the same builder, so the joins are written after FROM and before
                ' the WHERE appended later. Each join names a table that an earlier join brought
                ' in, so the calls must keep this order.
                Dim joinsQ As New DAOSqlJoin(strSQLBuilder)

                ' This is the only inner join, so a phone that matches no Switch row is dropped.
                ' The joins after it are left outer, so a phone with no billing data still gives
                ' one row, with nulls in the billing columns.
                joinsQ.AddInnerJoin("AS5300Phone", schema.AS5300Phone.Fn(AS5300Phone.Fields.SwitchGUID), Switch.TblName, schema.Switch.Fn(Switch.Fields.GUID))
                joinsQ.AddLeftOuterJoin("AS5300Phone", schema.AS5300Phone.Fn(AS5300Phone.Fields.User_Directory_Number), schema.BilledAssignment.TableName, schema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name))
                joinsQ.AddLeftOuterJoin(schema.BilledAssignment.TableName, schema.BilledAssignment.Fn(BilledAssignment.Fields.GUID), schema.BilledAssignmentAccounts.TableName, schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID))
                joinsQ.AddLeftOuterJoin(schema.BilledAssignmentAccounts.TableName, schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), schema.BillingAccount.TableName, schema.BillingAccount.Fn(BillingAccount.Fields.GUID))
                joinsQ.AddLeftOuterJoin(schema.BilledAssignmentAccounts.TableName, schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID), schema.OrgData.TableName, schema.OrgData.Fn(OrgData.Fields.GUID))
                joinsQ.AddLeftOuterJoin(schema.BilledAssignmentAccounts.TableName, schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.SiteGUID), schema.Site.TableName, schema.Site.Fn(Site.Fields.GUID))

                ' The first group keeps rows whose BilledAssignment Item_Type is 12 or is null.
                ' The null case includes phones that the left join matched to no assignment.
                strSQLBuilder.Append([WHERE])
                strSQLBuilder.Append("(")
                strSQLBuilder.Append(ADOMod.SQLExpr(schema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Type), "=", CByte(12), GetType(Byte)))
                strSQLBuilder.Append([OR])
                strSQLBuilder.Append(schema.BilledAssignment.TableName & "." & schema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Type).ToString & " IS NULL)")

                ' Because AND binds tighter than OR, this group evaluates as (start <= now AND
                ' (end IS NULL OR end >= now)) OR accounts GUID IS NULL. A start date of yesterday
                ' with no end date passes, and a start date of tomorrow fails. A phone with no
                ' BilledAssignmentAccounts row passes through the GUID test. A row that exists but
                ' has a null start date fails.
                strSQLBuilder.Append(" AND (")

                strSQLBuilder.Append(schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date) & "<= GETDATE()")
                strSQLBuilder.Append(" AND (")
                strSQLBuilder.Append(schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date) & " IS NULL")
                strSQLBuilder.Append([OR])
                strSQLBuilder.Append(schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date) & ">= GETDATE())")
                strSQLBuilder.Append([OR])
                strSQLBuilder.Append(schema.BilledAssignmentAccounts.TableName & "." & schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.GUID).ToString & " IS NULL")

                strSQLBuilder.Append(")")

                Return strSQLBuilder.ToString
            End Get

        End Property
        ''' <summary>
        ''' Returns the enum member's name, prefixed with the view name when includeViewName is set.
        ''' Fn(Fields.Site, True) gives "AS5300AccountingView.Site", and Fn(Fields.Site) gives
        ''' "Site".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "AS5300AccountingView." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' ViewName and TableOrViewName both return ViewNameShared, so the two interfaces report
        ''' the same name.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        Private m_DbFields As Utilities.DBFieldCollection
        ''' <summary>
        ''' Collection of fields in this view. This is being used by the DAO object to create the DataTable for this bean.
        ''' </summary>
        ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Builds the collection on first use and returns that same instance afterwards, so
                ' changes made to it last as long as this object does.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ReadOnly Property ViewFieldItem(whichField As Fields) As Utilities.DBField
            Get
                ' Reads through ViewFields so that the collection is built if nothing has touched
                ' it yet. The key is the enum name, matching the keys that GetFields uses.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
        ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Member names serve both as column aliases and as ViewFieldItem keys, so renaming one
        ''' changes both.
        ''' </summary>
        Public Enum Fields
            GUID
            Directory_Number
            Organization_Name
            Account_Number
            Site
            Billing_Start_Date
            Billing_End_Date
            Switch_Name
            Domain
            Type
            First_Name
            Last_Name
        End Enum
    End Class
End Class
End Namespace
