' Describes a view of active organizations with their telephone control officer group and their
' consolidated accounts. CreateViewSelectQueryText starts from the organization table and left
' outer joins the TCO association, the TCO table and the account consolidation view, so an
' organization with no TCO or no account still appears, with nulls in those columns. The select
' and GROUP BY clauses are both written from the same cached ViewFields list, which ties the
' aggregate set on each column in GetFields to the grouping in the query.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        Partial Public Class OrganizationPathWithAccounts
            Implements IClsDatabaseView, IClsDataDefinition

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add("Organization")
                Return MetaSchemaProperties
            End Function

            ''' <summary>
            ''' Rows are grouped per organization and account (and the Inactive bit, which the WHERE
            ''' fixes); every other column carries a Min aggregate. A new column needs one or the other.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim OrgData As New OrgData
                Dim TCOMain As New TCOMain
                Dim AccountConsolidatedList As New View.AccountConsolidatedList()
                ' Only the account view goes through UpdateDbFieldsToReferenceCurrentTable; the
                ' OrgData and TCOMain fields are used as created.
                Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {AccountConsolidatedList})
                Dim ListOfFields As New DBFieldCollection
                ListOfFields.Add(OrgData(OrgData.Fields.GUID), Fields.GUID.ToString, DBField.SqlAggregateType.GroupBy)
                ListOfFields.Add(OrgData(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString, DBField.SqlAggregateType.Min)
                ListOfFields.Add(OrgData(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString, DBField.SqlAggregateType.Min)
                ListOfFields.Add(AccountConsolidatedList.ViewFieldItem(View.BaseAccountConsolidation.Fields.Account_Number), Fields.Account_Number.ToString, DBField.SqlAggregateType.Min)
                ' When an organization is linked to more than one TCO group, Min keeps one value
                ' per row; with groups "East" and "West" the row shows "East".
                ListOfFields.Add(TCOMain(TCOMain.Fields.Telephone_Control_Officer_Group), Fields.TCO.ToString, DBField.SqlAggregateType.Min)
                ListOfFields.Add(OrgData(OrgData.Fields.Code), Fields.Organization_Code.ToString, DBField.SqlAggregateType.Min)
                ListOfFields.Add(OrgData(OrgData.Fields.Abbreviation), Fields.Organization_Abbreviation.ToString, DBField.SqlAggregateType.Min)
                ' Grouping on the account GUID gives one row per organization and account: an
                ' organization with three accounts yields three rows, and one with none yields a
                ' single row whose account columns are null.
                ListOfFields.Add(AccountConsolidatedList.ViewFieldItem(View.BaseAccountConsolidation.Fields.GUID), Fields.BillingAccountGUID.ToString, DBField.SqlAggregateType.GroupBy)
                ListOfFields.Add(OrgData(OrgData.Fields.Inactive), Fields.Inactive.ToString, DBField.SqlAggregateType.GroupBy)
                Return ListOfFields
            End Function
            ''' <summary>
            ''' Active organizations with their telephone control officer group and accounts. Rows
            ''' are grouped by the clause built from ViewFields, and each other column is reduced
            ''' with Min.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim SQLText As New StringBuilder(1024)
                    Dim LastOrgData = New OrgData
                    Dim TCOMain = New TCOMain
                    Dim AccountConsolidatedList As New View.AccountConsolidatedList()
                    Dim OrgTCOAssoc = New OrgTCOAssoc
                    SQLText.Append(CreateSelectClause(ViewFields, databaseType))
                    SQLText.Append(FROM)
                    ' True is passed only for the first join. The next two attach to tables
                    ' already in the FROM text, and the account view joins on the organization
                    ' GUID rather than through the TCO tables.
                    SQLText.Append(ADOMod.SQLLeftOuterJoin(LastOrgData.TableName, LastOrgData.Fn(OrgData.Fields.GUID), OrgTCOAssoc.TableName, OrgTCOAssoc.Fn(OrgTCOAssoc.Fields.OrgGUID), True))
                    SQLText.Append(ADOMod.SQLLeftOuterJoin(OrgTCOAssoc.TableName, OrgTCOAssoc.Fn(OrgTCOAssoc.Fields.TCOGUID), TCOMain.TableName, TCOMain.Fn(TCOMain.Fields.GUID), False))
                    SQLText.Append(ADOMod.SQLLeftOuterJoin(LastOrgData.TableName, LastOrgData.Fn(OrgData.Fields.GUID), AccountConsolidatedList.ViewName(), AccountConsolidatedList(View.BaseAccountConsolidation.Fields.OrgGUID, False), False))
                    SQLText.Append(WHERE)
                    ' The Inactive column is qualified with the table name and compared to 0 as a
                    ' Boolean, so only organizations whose Inactive bit is off pass.
                    SQLText.Append(ADOMod.SQLExpr(LastOrgData.Fn(OrgData.Fields.Inactive, True), "=", 0, GetType(Boolean)))
                    ' Passing the same ViewFields as the select clause keeps the GROUP BY in step
                    ' with the GroupBy columns chosen in GetFields.
                    SQLText.Append(View.CreateGroupByClause(ViewFields, databaseType, Nothing))
                    Return SQLText.ToString
                End Get
            End Property

            ''' <summary>
            ''' With includeViewName set, Fields.TCO becomes "OrganizationPathWithAccounts.TCO";
            ''' otherwise the result is just the member name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    Dim str As String
                    If includeViewName Then
                        str = "OrganizationPathWithAccounts." & whichField.ToString
                    Else
                        str = whichField.ToString
                    End If
                    Return str
                End Get
            End Property

            ''' <summary>
            ''' The list is built on the first read and then reused, so the select and GROUP BY in
            ''' one query see the same collection.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Columns are looked up by alias, which is the enum member name given to each column
            ''' in GetFields.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Enum Fields
                GUID
                Organization_Name
                Organization_Path
                Account_Number
                TCO
                Organization_Code
                Organization_Abbreviation
                BillingAccountGUID
                Inactive
                IsRootOrg
            End Enum
        End Class
    End Class
End Namespace
