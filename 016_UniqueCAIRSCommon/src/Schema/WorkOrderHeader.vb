' Defines a read-only view over the work order table alone, with no joins. ViewFields builds its
' column list through GetFields on first access and caches it in m_DbFields.
' CreateViewSelectQueryText writes those columns, comma-separated in collection order, followed by
' FROM and the work order table name.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.DBField.EnumDBType
Imports Unique.Meta.DBSchema
Imports System.Text

Namespace Schema

    Partial Public Class View

        Partial Public Class WorkOrderHeader
            Implements IClsDatabaseView, IClsDataDefinition

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Marks the view as belonging to the WorkOrder action class, like the other work order
            ''' views.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim properties As New MetaSchemaProperties
                properties.ActionClass.Add("WorkOrder")
                Return properties
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim mainTable As New WorkOrderMain()
                    Dim siteTable As New Site
                    Dim buildingTable As New Building()
                    Dim addComma As Boolean
                    Dim sql As New StringBuilder(1500)
                    sql.Append("SELECT ")
                    ' addComma starts False, so commas go only between columns; an empty
                    ' collection would leave nothing between SELECT and FROM.
                    For Each field As DBField In ViewFields
                        If addComma Then sql.Append(",")
                        sql.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        addComma = True
                    Next
                    sql.Append(FROM)
                    sql.Append(mainTable.TableName)
                    Return sql.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Returns the Fields member name unchanged, for use as a column name of this view.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

        End Class

    End Class
End Namespace
