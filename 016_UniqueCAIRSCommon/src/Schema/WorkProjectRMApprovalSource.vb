' Defines an aggregate view over work packages that groups by project, RM approval status and
' whether the configuration package requires resource approval, and counts the packages in each
' group. GetFields assembles these four columns from the WorkPackage, ConfigurationPackage and
' WorkProjectRMApproval definitions, and GetMetaProperties tags the view with the WorkOrder action
' class.
Option Explicit On
Option Strict On

Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
    Partial Public Class View


        ''' <summary>
        ''' Project(Work Order)
        ''' </summary>
        ''' <remarks>Does NOT handle multiple OWNERS</remarks>
        Partial Public Class WorkProjectRMApprovalSource
            Implements IClsDatabaseView
            Implements Unique.Utilities.IClsDataDefinition


            Public Enum Fields

                ProjectGUID

                Requires_RM_Approval
                Total_Packages
                RM_Approval_Status


            End Enum

#Region "IClsDatabaseView Implementation"
            Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

                Dim meta As New MetaSchemaProperties()
                meta.ActionClass.Add("WorkOrder")

                Return meta
            End Function
#End Region

            ''' <summary>
            ''' Construct the collection of objects that represent the fields in this view
            ''' </summary>
            ''' <returns></returns>
            Private Function GetFields() As Utilities.DBFieldCollection


                ' Every column except the count is marked GroupBy, so the view yields one row per
                ' distinct combination of project GUID, approval status and approval-required
                ' flag, with Total_Packages counting the package GUIDs in that group.
                Dim co As New WorkPackage
                Dim cs As New ConfigurationPackage
                Dim rmao = New WorkProjectRMApproval
                Dim dbFields = New Utilities.DBFieldCollection()

                With dbFields

                    '-- used for both GROUP BY and for subqueries from WorkOrderList view
                    .Add(co(WorkPackage.Fields.ProjectGUID), Fields.ProjectGUID.ToString, DBField.SqlAggregateType.GroupBy, Nothing)

                    '-- display fields
                    .Add(rmao(WorkProjectRMApproval.Fields.Approval_Status), Fields.RM_Approval_Status.ToString, DBField.SqlAggregateType.GroupBy)
                    ' The count column below is built directly as a DBField over WorkPackage's
                    ' GUID column because it carries the Count aggregate and an Integer type
                    ' rather than an existing column definition.
                    .Add(cs(ConfigurationPackage.Fields.Requires_Resource_Approval), Fields.Requires_RM_Approval.ToString, DBField.SqlAggregateType.GroupBy)

                    'Add the Configuration Item COUNT field
                    dbFields.Add(New Utilities.DBField(co.TableName, co.Fn(WorkPackage.Fields.GUID, False), Fields.Total_Packages.ToString,
                                                       GetType(Integer),
                                                       Nothing,
                                                       Utilities.DBField.SqlAggregateType.Count,
                                                       Nothing))
                End With

                Return dbFields

            End Function

        End Class
    End Class
End Namespace
