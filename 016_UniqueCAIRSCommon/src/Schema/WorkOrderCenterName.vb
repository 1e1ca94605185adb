' Defines the WorkOrderCenterName view, which links each work order activity's work center
' association to that work center's GUID and name. ViewFields builds the three-column list once
' through GetFields and caches it in m_DbFields. CreateViewSelectQueryText lists those cached
' columns and chains two inner joins from WorkOrderActivity through WorkOrderWorkCenterAssoc to
' WorkCenter.
Option Strict On

Imports Unique.UtilityBase

Imports Unique.Utilities
Imports System.Data.SqlClient

Namespace Schema

    Partial Public Class View
        Partial Public Class WorkOrderCenterName
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Builds a new property set on every call, tagging the view with the WorkOrder action
            ''' class.
            ''' </summary>
            Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim props As New Meta.DBSchema.MetaSchemaProperties
                With props
                    .ActionClass.Add("WorkOrder")
                End With
                Return props
            End Function


            ''' <summary>
            ''' Produces "SELECT cols FROM activity INNER JOIN assoc ON activity.OrderWorkCenterGUID
            ''' = assoc.GUID INNER JOIN WorkCenter ON assoc.WorkCenterGUID = WorkCenter.GUID". An
            ''' activity whose association or work center row is missing drops out of the view.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim woAct As New WorkOrderActivity
                    Dim woAssoc As New WorkOrderWorkCenterAssoc()
                    ' This local hides the WorkCenter type name, which is why the enum is reached
                    ' below as Schema.WorkCenter.Fields.
                    Dim WorkCenter As New WorkCenter()

                    Dim sb As New Text.StringBuilder(1500)
                    ' First turns True after the first column, so a comma precedes every later
                    ' column; the three columns give "SELECT c1,c2,c3".
                    Dim First As Boolean
                    sb.Append("SELECT ")

                    Dim dbf As DBField
                    For Each dbf In ViewFields
                        If First Then sb.Append(",")
                        sb.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        First = True
                    Next

                    sb.Append(FROM)
                    sb.Append(woAct.TableName)
                    sb.Append(INNERJOIN)
                    sb.Append(woAssoc.TableName)
                    sb.Append([ON])
                    sb.Append(woAct.Fn(WorkOrderActivity.Fields.OrderWorkCenterGUID, True))
                    sb.Append("=")
                    sb.Append(woAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.GUID, True))
                    sb.Append(INNERJOIN)
                    sb.Append(WorkCenter.TableName)
                    sb.Append([ON])
                    sb.Append(woAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID, True))
                    sb.Append("=")
                    sb.Append(WorkCenter.Fn(Schema.WorkCenter.Fields.GUID, True))
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member's name, which is the same alias GetFields gives the column,
            ''' so Fields.WorkCenterGUID yields "WorkCenterGUID".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Column cache, which stays Nothing until ViewFields first runs GetFields.
            ''' </summary>
            Dim m_DbFields As DBFieldCollection

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property


            ''' <summary>
            ''' Adds the columns in the order OrderWorkCenterGUID, Work_Center_Name, WorkCenterGUID,
            ''' which differs from the enum order. Columns are tied to the enum by alias name, not
            ''' by position.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim woAct As New WorkOrderActivity
                Dim woAssoc As New WorkOrderWorkCenterAssoc()
                Dim WorkCenter As New WorkCenter()

                m_DbFields = New DBFieldCollection
                m_DbFields.Add(New DBField(woAct.TableName, woAct.Fn(WorkOrderActivity.Fields.OrderWorkCenterGUID), _
                Fields.OrderWorkCenterGUID.ToString(), GetType(System.Guid)))
                m_DbFields.Add(New DBField(WorkCenter.TableName, WorkCenter.Fn(Schema.WorkCenter.Fields.Work_Center_Name), _
                 Fields.Work_Center_Name.ToString(), GetType(System.String)))
                m_DbFields.Add(New DBField(woAssoc.TableName, woAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID), _
                  Fields.WorkCenterGUID.ToString(), GetType(System.Guid)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Member names are the view's column aliases, so they must match the strings passed in
            ''' GetFields.
            ''' </summary>
            Public Enum Fields
                Work_Center_Name
                OrderWorkCenterGUID
                WorkCenterGUID
            End Enum
        End Class




    End Class

End Namespace
