' Builds the SELECT text for a view that lists each work order's main columns together with its
' non-component custom field values, one row per qualifying field. The FROM part left-joins
' WorkOrderMain to a parenthesised subquery over WorkOrderField. A work order with three
' qualifying field rows therefore appears three times, and one with none appears once with null
' custom name and value. GetFields defines the columns and ViewFields caches them in m_DbFields.
' The custom field columns read from the subquery through the mc_subQueryName name, which must
' stay the same in GetFields and in the join.
Option Explicit On
Option Strict On
Namespace Schema
Partial Public Class View
    Partial Public Class WorkOrderCustomFieldView
        Implements IClsDatabaseView, Utilities.IClsDataDefinition


        Private Function GetFields() As Utilities.DBFieldCollection
            Dim schema As New ViewSchema
            Dim fields_ As New Utilities.DBFieldCollection
            ' Most columns are copied from the WorkOrderMain definition held by ViewSchema and
            ' re-keyed under the alias from Fn, so each enum member from GUID to Description maps
            ' one main table column.
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.GUID), Fn(Fields.GUID))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Number), Fn(Fields.Order_Number))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Alternate_Order_Number), Fn(Fields.Alternate_Order_Number))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Current_Status), Fn(Fields.Current_Status))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.IsTroubleTicket), Fn(Fields.IsTroubleTicket))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Open_Date), Fn(Fields.Open_Date))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Close_Date), Fn(Fields.Close_Date))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Due_Date), Fn(Fields.Due_Date))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Description), Fn(Fields.Description))
            ' The custom field name is read through the subquery name rather than the
            ' WorkOrderField table, because that table appears in the FROM only inside the
            ' subquery.
            fields_.Add(New Utilities.DBField(mc_subQueryName, schema.WorkOrderField.Fn(WorkOrderField.Fields.Standard_Field_Name), Fn(Fields.Custom_Field_Name), GetType(String)))
            ' The value is an expression instead of a plain column, so no source table is given;
            ' CustomFieldValueDefinition supplies the CASE text.
            fields_.Add(New Utilities.DBField(String.Empty, CustomFieldValueDefinition(schema), Fn(Fields.Custom_Field_Value), GetType(String)))

            ' The thirty miscellaneous columns complete the list, so each of the 41 Fields members
            ' has exactly one entry.
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_1), Fn(Fields.Order_Trouble_Misc_1))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_2), Fn(Fields.Order_Trouble_Misc_2))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_3), Fn(Fields.Order_Trouble_Misc_3))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_4), Fn(Fields.Order_Trouble_Misc_4))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_5), Fn(Fields.Order_Trouble_Misc_5))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_6), Fn(Fields.Order_Trouble_Misc_6))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_7), Fn(Fields.Order_Trouble_Misc_7))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_8), Fn(Fields.Order_Trouble_Misc_8))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_9), Fn(Fields.Order_Trouble_Misc_9))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_10), Fn(Fields.Order_Trouble_Misc_10))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_11), Fn(Fields.Order_Trouble_Misc_11))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_12), Fn(Fields.Order_Trouble_Misc_12))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_13), Fn(Fields.Order_Trouble_Misc_13))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_14), Fn(Fields.Order_Trouble_Misc_14))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_15), Fn(Fields.Order_Trouble_Misc_15))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_16), Fn(Fields.Order_Trouble_Misc_16))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_17), Fn(Fields.Order_Trouble_Misc_17))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_18), Fn(Fields.Order_Trouble_Misc_18))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_19), Fn(Fields.Order_Trouble_Misc_19))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_20), Fn(Fields.Order_Trouble_Misc_20))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_21), Fn(Fields.Order_Trouble_Misc_21))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_22), Fn(Fields.Order_Trouble_Misc_22))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_23), Fn(Fields.Order_Trouble_Misc_23))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_24), Fn(Fields.Order_Trouble_Misc_24))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_25), Fn(Fields.Order_Trouble_Misc_25))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_26), Fn(Fields.Order_Trouble_Misc_26))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_27), Fn(Fields.Order_Trouble_Misc_27))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_28), Fn(Fields.Order_Trouble_Misc_28))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_29), Fn(Fields.Order_Trouble_Misc_29))
            fields_.Add(schema.WorkOrderMain(WorkOrderMain.Fields.Order_Trouble_Misc_30), Fn(Fields.Order_Trouble_Misc_30))

            Return fields_
        End Function
        ''' <summary>
        ''' Picks Value when present and falls back to ExtendedValue: Value 'A' with ExtendedValue
        ''' 'B' gives 'A', while Value null with ExtendedValue 'B' gives 'B'. The subquery admits
        ''' only rows where at least one of the two is not null, so a joined row never yields null
        ''' here; only work orders with no qualifying row do.
        ''' </summary>
        Private Function CustomFieldValueDefinition(ByVal sch As ViewSchema) As String
            Return "CASE WHEN " & sch.WorkOrderField.Fn(WorkOrderField.Fields.Value) & " IS NULL THEN " &
                    sch.WorkOrderField.Fn(WorkOrderField.Fields.ExtendedValue) & " ELSE " & sch.WorkOrderField.Fn(WorkOrderField.Fields.Value) & " END"
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim qryText As New System.Text.StringBuilder(1024)
                Dim sch As New ViewSchema

                qryText.Append(View.CreateSelectClause(ViewFields, databaseType))
                qryText.Append(FROM)
                ' DAOSqlJoin is handed the same StringBuilder, so the join it adds lands after the
                ' FROM already appended above. The subquery stands where the joined table would
                ' go, its OrderGUID matched against the WorkOrderMain GUID, and is passed together
                ' with mc_subQueryName.
                Dim Sql As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(qryText)
                Sql.AddLeftOuterJoin(sch.WorkOrderMain.TableName, sch.WorkOrderMain.Fn(WorkOrderMain.Fields.GUID), CreateWorkOrderFieldSubQuery(sch), sch.WorkOrderField.Fn(WorkOrderField.Fields.OrderGUID), True, mc_subQueryName, False)
                Return qryText.ToString
            End Get
        End Property
        ''' <summary>
        ''' Returns a parenthesised derived table of WorkOrderField rows so the join can treat it
        ''' like a table; every column is selected so the join column and the custom field columns
        ''' are all available outside it.
        ''' </summary>
        Private Function CreateWorkOrderFieldSubQuery(ByVal sch As ViewSchema) As String
            Dim qryTxt As New System.Text.StringBuilder
            qryTxt.Append("(")
            qryTxt.Append("SELECT * FROM ")
            qryTxt.Append(sch.WorkOrderField.TableName)
            qryTxt.Append(WHERE)
            ' Keeps only rows whose IsComponent flag compares equal to 0 as a Boolean, i.e.
            ' non-component fields.
            qryTxt.Append(Utilities.ADOMod.SQLExpr(sch.WorkOrderField.Fn(WorkOrderField.Fields.IsComponent), "=", 0, GetType(Boolean)))
            qryTxt.Append([AND])
            ' The inner parentheses are needed because AND binds tighter than OR; without them a
            ' component row with a non-null Value would pass the filter.
            qryTxt.Append("(")
            qryTxt.Append(Utilities.ADOMod.SQLExpr(sch.WorkOrderField.Fn(WorkOrderField.Fields.ExtendedValue), " IS NOT ", "NULL"))
            qryTxt.Append([OR])
            qryTxt.Append(Utilities.ADOMod.SQLExpr(sch.WorkOrderField.Fn(WorkOrderField.Fields.Value), " IS NOT ", "NULL"))
            qryTxt.Append(")")
            qryTxt.Append(")")
            Return qryTxt.ToString
        End Function
        ''' <summary>
        ''' With includeViewName the enum name is prefixed by the view name, e.g. Fields.Due_Date
        ''' gives WorkOrderCustomFieldView.Due_Date; otherwise just Due_Date.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "WorkOrderCustomFieldView" & "." & whichField.ToString
                End If
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Built once on first access and cached in m_DbFields for the life of the instance.
        ''' </summary>
        Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Finds a column by the enum name used as its alias in GetFields, building the list first
        ''' if needed.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Member names become the view's column aliases through Fn, so renaming a member renames
        ''' its column.
        ''' </summary>
        Public Enum Fields
            GUID
            Order_Number
            Alternate_Order_Number
            Current_Status
            IsTroubleTicket
            Open_Date
            Close_Date
            Due_Date
            Description
            Custom_Field_Name
            Custom_Field_Value
            Order_Trouble_Misc_1
            Order_Trouble_Misc_2
            Order_Trouble_Misc_3
            Order_Trouble_Misc_4
            Order_Trouble_Misc_5
            Order_Trouble_Misc_6
            Order_Trouble_Misc_7
            Order_Trouble_Misc_8
            Order_Trouble_Misc_9
            Order_Trouble_Misc_10
            Order_Trouble_Misc_11
            Order_Trouble_Misc_12
            Order_Trouble_Misc_13
            Order_Trouble_Misc_14
            Order_Trouble_Misc_15
            Order_Trouble_Misc_16
            Order_Trouble_Misc_17
            Order_Trouble_Misc_18
            Order_Trouble_Misc_19
            Order_Trouble_Misc_20
            Order_Trouble_Misc_21
            Order_Trouble_Misc_22
            Order_Trouble_Misc_23
            Order_Trouble_Misc_24
            Order_Trouble_Misc_25
            Order_Trouble_Misc_26
            Order_Trouble_Misc_27
            Order_Trouble_Misc_28
            Order_Trouble_Misc_29
            Order_Trouble_Misc_30
        End Enum
    End Class
End Class
End Namespace
