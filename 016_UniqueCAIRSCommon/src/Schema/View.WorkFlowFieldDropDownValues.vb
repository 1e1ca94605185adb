' Defines a view listing the drop-down values of workflow custom fields. Each WorkFlowCustomField
' row is joined to its WorkFlowCustomDropDownValues rows, and the result is ordered by SortOrder.
' Unlike the other views, it writes its own select list instead of calling CreateSelectClause.
' Each field renders itself for the requested database type.
Namespace Schema
Partial Public Class View
   Partial Public Class WorkFlowFieldDropDownValues
      Implements IClsDatabaseView
      Implements Unique.Utilities.IClsDataDefinition


#Region "Members"
#End Region
#Region "Scalar Functions"
#Region "Shared Functions"
#End Region
#End Region
#Region "Properties"

      Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
         Dim retval As New Unique.Meta.DBSchema.MetaSchemaProperties

         retval.ActionClass.Add("WorkOrder")

         Return retval
      End Function

      ReadOnly Property CreateViewSelectQueryText(databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
         Get
            Dim FFDV As New WorkFlowCustomField
            Dim WFFDV As New WorkFlowCustomDropDownValues

            ' first starts False and becomes True after the first field, so a comma goes before
            ' every field except the first. Three fields a, b and c give a,b,c.
            Dim first As Boolean
            Dim td As Unique.Utilities.DBField

            Dim sb As New Text.StringBuilder(1500)

            ' TOP (100) PERCENT is the SQL Server form that lets the ORDER BY at the end stand
            ' inside a view definition.
            sb.Append("SELECT TOP (100) PERCENT ")
            For Each td In ViewFields
               If first Then
                  sb.Append(",")
               End If

               sb.Append(td.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))

               first = True
            Next

            sb.Append(FROM)

            sb.Append(FFDV.TableName)

            sb.Append(INNERJOIN)
            sb.Append(WFFDV.TableName)
            sb.Append([ON])
            ' Both sides of the join condition are requested with their table prefix, so each
            ' column is named with its own table.
            sb.Append(FFDV.Fn(WorkFlowCustomField.Fields.GUID, True))
            sb.Append("=")
            sb.Append(WFFDV.Fn(WorkFlowCustomDropDownValues.Fields.CustomField_GUID, True))

            sb.Append(ORDERBY)
            sb.Append(WFFDV.Fn(WorkFlowCustomDropDownValues.Fields.SortOrder, True))

            Return sb.ToString()
         End Get
      End Property

      ReadOnly Property Fn(whichField As Fields) As String
         Get
            Return whichField.ToString
         End Get
      End Property

      ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
         Get
            If m_DbFields Is Nothing Then
               m_DbFields = GetFields()
            End If
            Return m_DbFields
         End Get
      End Property

#End Region


   End Class
End Class
End Namespace
