' Defines a summary view that counts, per work project, the Total_Packages values of rows in
' WorkProjectRMApprovalSource whose computed RM approval status is 0. GetFields marks the project
' GUID as the grouping column and the package total as a counted column. CreateViewSelectQueryText
' reads from the approval-source view, filters on status 0 and groups by the same field
' collection. A project with no status-0 row produces no row at all rather than a zero count.
Imports System.Text
Imports Unique.CoreBase.Utility
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

#Region "InsertReplaceHere"

Namespace Schema

Partial Public Class View
    Partial Public Class WorkProjectRMPendingApprovalSource

        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Meta Properties"

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New MetaSchemaProperties
            props.ActionClass.Add("WorkOrder")
            Return props
        End Function

#End Region

#Region "View Fields"


#Region "Fields collection"

        Private Function GetFields() As DBFieldCollection
            ' Create a new set of collections/variables for referencing the current table fields/collections
            Dim v As New View.WorkProjectRMApprovalSource
            Utility.UpdateDbFieldsToReferenceCurrentTable(v)
            ' Return a collection of Database Fields
            Dim dbfields As New DBFieldCollection

            ' ProjectGUID is the GroupBy field, giving one output row per project.
            dbfields.Add(v.ViewFieldItem(WorkProjectRMApprovalSource.Fields.ProjectGUID), WorkProjectRMPendingApprovalSource.Fields.ProjectGUID.ToString(), DBField.SqlAggregateType.GroupBy)
            ' Total_Packages is renamed Total_Pending_Resource_Approval and aggregated with Count.
            ' Example: a project whose source rows have statuses 3, 0, 0 and 2 keeps the two 0
            ' rows after the WHERE and yields 2, since COUNT skips null values.
            dbfields.Add(v.ViewFieldItem(WorkProjectRMApprovalSource.Fields.Total_Packages), WorkProjectRMPendingApprovalSource.Fields.Total_Pending_Resource_Approval.ToString(), DBField.SqlAggregateType.Count)

            Return dbfields
        End Function

#End Region

#End Region

#Region "View Functions"

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim Str As New StringBuilder(1024)
                Str.Append(CreateSelectClause(ViewFields, databaseType))
                Str.Append(FROM)

                Dim ProjectSource As New WorkProjectRMApprovalSource
                Str.Append(ProjectSource.ViewName)
                Str.Append(WHERE)
                ' Status 0 is what the source view's CASE produces for a package that requires
                ' approval and has no approval record, as well as for one whose record holds 0.
                Str.Append(SQLExpr(ProjectSource.Fn(WorkProjectRMApprovalSource.Fields.RM_Approval_Status), "=", CByte(0), GetType(Byte)))

                ' Built from the same ViewFields as the select list, so the grouping follows
                ' whichever field is marked GroupBy.
                Str.Append(CreateGroupByClause(ViewFields, databaseType))

                Return Str.ToString
            End Get
        End Property

        ''' <summary>
        ''' <para>Returns a fully qualified reference to the specified field name.</para>
        ''' </summary>
        ''' <param name="whichField"></param>
        Public ReadOnly Property Fn( _
            ByVal whichField As WorkProjectRMPendingApprovalSource.Fields, _
            Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return ViewNameShared & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' <para>Returns a reference to the specified field name.</para>
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Built once per instance from GetFields and reused by both the select-clause and
                ' group-by builders.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' <para>Returns a reference to the specified field name.</para>
        ''' </summary>
        ''' <param name="whichField"></param>
        Public ReadOnly Property ViewFieldItem( _
            ByVal whichField As WorkProjectRMPendingApprovalSource.Fields) As DBField
            Get
                ' Fills the cache through ViewFields when it is empty, then finds the field by the
                ' enum member's name.
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' <para>Returns the name of this view.</para>
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region

    End Class

End Class
End Namespace
#End Region
