' Builds the SQL text for a view that lists general tasks with their billed assignments and the
' billing accounts behind them. CreateViewSelectQueryText first writes the select list from
' ViewFields through View.CreateSelectClause, then FROM, then a chain of left outer joins. The
' joins start at GeneralTaskMain and go through the billed-assignment association and accounts to
' BillingAccount. Fn turns a Fields member into a view column name. ViewFields builds the field
' collection once and caches it in m_DbFields, and ViewFieldItem looks fields up by that name.
Option Explicit On
Option Strict On

Imports System.Text

Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Namespace Schema
    Partial Public Class View

        Partial Public Class GeneralTaskAccountHistory
            Implements IClsDatabaseView
            Implements IClsDataDefinition

#Region "Variable and Property Declarations"

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' The DAOSqlJoin below is built on this same builder, and the builder's text
                    ' is what gets returned. So the select list and FROM must be appended before
                    ' any join is added. The 1024 capacity is only a starting size.
                    Dim selectClause As New StringBuilder(1024)
                    selectClause.Append(View.CreateSelectClause(ViewFields, databaseType))
                    selectClause.Append(FROM)
                    Dim schema As New ViewSchema
                    Dim sqlJoin As New DAOSqlJoin(selectClause)
                    ' Only this first join passes includeFirstTable; the later joins hang off
                    ' GeneralTaskMain or a table already joined.
                    sqlJoin.AddLeftOuterJoin(schema.GeneralTaskMain.TableName, schema.GeneralTaskMain.Fn(GeneralTaskMain.Fields.TaskTypeGUID), schema.GeneralTaskType.TableName, schema.GeneralTaskType.Fn(GeneralTaskType.Fields.GUID), includeFirstTable:=True)
                    sqlJoin.AddLeftOuterJoin(schema.GeneralTaskMain.TableName, schema.GeneralTaskMain.Fn(GeneralTaskMain.Fields.TaskStatusGUID), schema.GeneralTaskStatus.TableName, schema.GeneralTaskStatus.Fn(GeneralTaskStatus.Fields.GUID))
                    sqlJoin.AddLeftOuterJoin(schema.GeneralTaskMain.TableName, schema.GeneralTaskMain.Fn(GeneralTaskMain.Fields.OrganizationGUID), schema.OrgData.TableName, schema.OrgData.Fn(OrgData.Fields.GUID))
                    sqlJoin.AddLeftOuterJoin(schema.GeneralTaskMain.TableName, schema.GeneralTaskMain.Fn(GeneralTaskMain.Fields.SiteGUID), schema.Site.TableName, schema.Site.Fn(Site.Fields.GUID))
                    sqlJoin.AddLeftOuterJoin(schema.GeneralTaskMain.TableName, schema.GeneralTaskMain.Fn(GeneralTaskMain.Fields.SubscriberGUID), schema.SubscriberMain.TableName, schema.SubscriberMain.Fn(SubscriberMain.Fields.GUID))

                    ' Because these are left outer joins, a task with no billed assignment still
                    ' gives one row, with the billing columns null. A task linked to 2 assignments
                    ' with 3 accounts each gives 2 × 3 = 6 rows, and its task columns repeat on
                    ' each row.
                    sqlJoin.AddLeftOuterJoin(schema.GeneralTaskMain.TableName, schema.GeneralTaskMain.Fn(GeneralTaskMain.Fields.GUID), schema.BilledAssignmentGeneralTaskAssoc.TableName, schema.BilledAssignmentGeneralTaskAssoc.Fn(BilledAssignmentGeneralTaskAssoc.Fields.GeneralTaskGUID))
                    sqlJoin.AddLeftOuterJoin(schema.BilledAssignmentGeneralTaskAssoc.TableName, schema.BilledAssignmentGeneralTaskAssoc.Fn(BilledAssignmentGeneralTaskAssoc.Fields.BilledAssignmentGUID), schema.BilledAssignment.TableName, schema.BilledAssignment.Fn(BilledAssignment.Fields.GUID))
                    ' Accounts are matched on BilledAssignment.GUID, not on the association's
                    ' column. So if an association row points at no existing BilledAssignment, no
                    ' accounts are joined for it.
                    sqlJoin.AddLeftOuterJoin(schema.BilledAssignment.TableName, schema.BilledAssignment.Fn(BilledAssignment.Fields.GUID), schema.BilledAssignmentAccounts.TableName, schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID))

                    ' BillingAccount is reached only through BilledAssignmentAccounts. This line
                    ' must therefore stay after the accounts join.
                    sqlJoin.AddLeftOuterJoin(schema.BilledAssignmentAccounts.TableName, schema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), schema.BillingAccount.TableName, schema.BillingAccount.Fn(BillingAccount.Fields.GUID))

                    Return selectClause.ToString
                End Get
            End Property

#End Region


#Region "Enumeration to Field Names"

            ''' <summary>
            ''' The column name is the enum member's own text, so renaming a member renames the
            ''' column. With includeViewName it is prefixed: a member X gives
            ''' "GeneralTaskAccountHistory.X".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "GeneralTaskAccountHistory." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The first call fills m_DbFields through GetFields, and later calls return that same
            ''' collection. DataFields and ViewFields both map here, so they share one instance.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' This goes through ViewFields so the cache is filled. It looks the field up by the
            ''' unprefixed member name, which matches how fields are keyed in the collection.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' The name comes from the shared ViewNameShared, so every instance reports the same
            ''' name to both interfaces.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region

        End Class

    End Class

End Namespace
