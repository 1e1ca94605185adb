' Builds the SELECT text for a view that lists work order field positions with their field
' definitions and any matching field customization, and tags the view with the WorkOrder action
' class. The column list comes from ViewFields, which fills m_DbFields on first use and reuses it
' afterwards. The joins are assembled by hand in a fixed order after the columns. The database
' type passed in only reaches the rendering of each column expression.
Option Explicit On
Option Strict On
Namespace Schema
Partial Public Class View
    Partial Public Class WorkOrderDataField
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim retval As New Unique.Meta.DBSchema.MetaSchemaProperties
            retval.ActionClass.Add("WorkOrder")
            Return retval
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText

            Get
                Dim prmtbl As New WorkOrderField
                Dim normtbl As New WorkOrderFieldPosition
                Dim fieldcust As New FieldCustomization
                Dim prop As Utilities.DBField
                Dim blnHasField As Boolean
                Dim qryText As New System.Text.StringBuilder(1500)
                qryText.Append("SELECT ")
                ' A comma goes before every column except the first, so fields A, B and C give
                ' SELECT A,B,C with no leading or trailing separator.
                For Each prop In ViewFields
                    If blnHasField Then
                        qryText.Append(",")
                    End If
                    qryText.Append(prop.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    blnHasField = True
                Next
                qryText.Append(FROM)
                qryText.Append(normtbl.TableName)
                qryText.Append(INNERJOIN)
                qryText.Append(prmtbl.TableName)
                qryText.Append([ON])
                qryText.Append(normtbl.Fn(WorkOrderFieldPosition.Fields.OrderFieldGUID, True))
                qryText.Append("=")
                qryText.Append(prmtbl.Fn(WorkOrderField.Fields.GUID, True))
                ' The outer join keeps position rows that have no customization, and their
                ' customization columns come back null.
                qryText.Append(" LEFT OUTER JOIN ")
                qryText.Append(fieldcust.TableName)
                qryText.Append([ON])
                qryText.Append(prmtbl.Fn(WorkOrderField.Fields.Table_Name, True))
                qryText.Append("=")
                qryText.Append(fieldcust.Fn(FieldCustomization.Fields.Table_Name, True))
                ' Both the table name and the field name must match, so a customization applies
                ' only to the one standard field it renames rather than to every field of that
                ' table.
                qryText.Append([AND])
                qryText.Append(prmtbl.Fn(WorkOrderField.Fields.Standard_Field_Name, True))
                qryText.Append("=")
                qryText.Append(fieldcust.Fn(FieldCustomization.Fields.Original_Field_Name, True))
                Return qryText.ToString
            End Get
        End Property

         
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                ' Returns the bare enum name with no view prefix, e.g. a member named Description
                ' gives Description.
                Return whichField.ToString
            End Get
        End Property

        Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

    End Class

End Class
End Namespace
