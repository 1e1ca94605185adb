' Builds a dropdown view of EquipmentServiceMain rows whose costs come from the latest pricing
' history row instead of the main table. GetFields defines six columns named by
' EquipmentServiceMainDropdown.Fields, and ViewFields caches them in m_DbFields.
' CreateViewSelectQueryText walks that list twice, once for the SELECT list and once for the GROUP
' BY. Both passes swap the two cost columns for pricing history columns so the lists stay in step.
Imports Unique.CoreBase.Root.DAOCore.DAOBaseFields
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    ''' <summary>
    ''' Dropdown for getting one field from a view of EqupmentServiceMain
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class EquipmentServiceMainDropdownDynamic
      Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition


      ''' <summary>
      ''' Links the view to the same two action classes as the other equipment service views.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties
        metaProperties.ActionClass.Add("EquipmentServiceMain")
        metaProperties.ActionClass.Add("EquipmentServiceItem")
        Return metaProperties
      End Function

      ''' <summary>
      ''' Appends the SELECT list, two inner joins, an OUTER APPLY and a GROUP BY in that order;
      ''' OUTER APPLY is SQL Server syntax whatever databaseType is.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim serviceMain As New EquipmentServiceMain()
          Dim serviceItem As New EquipmentServiceItem()
          Dim assignedItem As New EquipmentServiceAssignedItem()
          Dim pricingHistory As New EquipmentServicePricingHistory()
          Dim field As DBField
          ' Starts as False, so no comma precedes the first column.
          Dim isNotFirst As Boolean
          Dim strSql As New System.Text.StringBuilder(1500)
          strSql.Append("SELECT ")
          For Each field In Me.ViewFields
            If isNotFirst Then strSql.Append(",")
            ' The test compares the view column name with the main table's column name, so it
            ' relies on the two strings being equal. The selected value then comes from the
            ' applied pricing row, qualified with its alias.
            If field.NameInView = serviceMain.Fn(EquipmentServiceMain.Fields.One_Time_Cost) Then
              strSql.Append(pricingHistory.Fn(EquipmentServicePricingHistory.Fields.One_Time_Cost, True))
            ElseIf field.NameInView = serviceMain.Fn(EquipmentServiceMain.Fields.Recurring_Cost) Then
              strSql.Append(pricingHistory.Fn(EquipmentServicePricingHistory.Fields.Recurring_Cost, True))
            Else
              strSql.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
            End If
            isNotFirst = True
          Next
          strSql.Append(FROM)
          ' Main rows are inner joined to their items, and those items to their assigned items. A
          ' main row therefore appears only when at least one of its items has an assignment.
          strSql.Append(
            ADOMod.SQLInnerJoin(
              serviceMain.TableName,
              serviceMain.Fn(EquipmentServiceMain.Fields.GUID),
              serviceItem.TableName,
              serviceItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID),
              True,
              Nothing,
              False
            )
          )
          strSql.Append(
            ADOMod.SQLInnerJoin(
              serviceItem.TableName,
              serviceItem.Fn(EquipmentServiceItem.Fields.GUID),
              assignedItem.TableName,
              assignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID),
              False,
              Nothing,
              False
            )
          )
          ' For each main row this picks the single pricing history row for that cost with the
          ' latest Cost_Start_Date; for rows starting on day 3 and day 7, the day 7 row is taken.
          ' Main rows with no pricing history are kept, with NULL costs. The derived table reuses
          ' the table's own name so the qualified pricing columns above refer to this row.
          strSql.Append($" OUTER APPLY
                            (SELECT TOP 1 {pricingHistory.TableName}.* FROM {pricingHistory.TableName}
                            WHERE {pricingHistory.Fn(EquipmentServicePricingHistory.Fields.BillableCostGUID, True)} = {serviceMain.Fn(EquipmentServiceMain.Fields.GUID, True)}
                                  ORDER BY {pricingHistory.Fn(EquipmentServicePricingHistory.Fields.Cost_Start_Date, True)} DESC) 
                                  AS {pricingHistory.TableName}")
          ' Reset so the GROUP BY list also starts without a comma.
          isNotFirst = False
          ' The GROUP BY must repeat the pricing-row cost columns exactly as selected. Grouping by
          ' the main-table columns instead would leave the selected costs neither grouped nor
          ' aggregated. As in CreateGroupByClause, a field with no aggregate is grouped too.
          strSql.Append(GROUPBY)
          For Each field In Me.ViewFields
            ' Fields with any other aggregate type are left out of the grouping.
            If field.SqlAggregateTypeValue = DBField.SqlAggregateType.GroupBy OrElse field.SqlAggregateTypeValue = DBField.SqlAggregateType.None Then
              If isNotFirst Then strSql.Append(",")
              If field.NameInView = serviceMain.Fn(EquipmentServiceMain.Fields.One_Time_Cost) Then
                strSql.Append(pricingHistory.Fn(EquipmentServicePricingHistory.Fields.One_Time_Cost, True))
              ElseIf field.NameInView = serviceMain.Fn(EquipmentServiceMain.Fields.Recurring_Cost) Then
                strSql.Append(pricingHistory.Fn(EquipmentServicePricingHistory.Fields.Recurring_Cost, True))
              Else
                ' Groups by the source TableName.PermName rather than the view column name,
                ' because SQL Server does not accept a SELECT alias in GROUP BY.
                strSql.Append(field.TableName & "." & field.PermName)
              End If
              isNotFirst = True
            End If
          Next
          Return strSql.ToString()
        End Get
      End Property

      ''' <summary>
      ''' Returns the view column name for a member of EquipmentServiceMainDropdown.Fields, the enum
      ''' this view shares with that class.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As EquipmentServiceMainDropdown.Fields) As String
        Get
          Return whichField.ToString()
        End Get
      End Property

      ''' <summary>
      ''' Builds the same six columns as EquipmentServiceMainDropdown. The two cost fields still
      ''' point at the main table, and the query text replaces them with pricing columns.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim serviceMain As New EquipmentServiceMain()
        Dim serviceItem As New EquipmentServiceItem()
        Dim assignedItem As New EquipmentServiceAssignedItem()

        ' Assigns m_DbFields directly, so calling GetFields also fills the cache.
        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(serviceMain.TableName, serviceMain.Fn(EquipmentServiceMain.Fields.GUID), EquipmentServiceMainDropdown.Fields.GUID.ToString, GetType(Guid)))
        m_DbFields.Add(New DBField(serviceMain.TableName, serviceMain.Fn(EquipmentServiceMain.Fields.Equipment_or_Service_Name), EquipmentServiceMainDropdown.Fields.Equipment_Name.ToString, GetType(String)))
        m_DbFields.Add(New DBField(serviceMain.TableName, serviceMain.Fn(EquipmentServiceMain.Fields.Part_Name), EquipmentServiceMainDropdown.Fields.Part_Name.ToString, GetType(String)))
        m_DbFields.Add(New DBField(assignedItem.TableName, assignedItem.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), EquipmentServiceMainDropdown.Fields.BilledAssignmentGUID.ToString, GetType(Guid)))
        m_DbFields.Add(New DBField(serviceMain.TableName, serviceMain.Fn(EquipmentServiceMain.Fields.One_Time_Cost), EquipmentServiceMainDropdown.Fields.One_Time_Cost.ToString, GetType(Decimal)))
        m_DbFields.Add(New DBField(serviceMain.TableName, serviceMain.Fn(EquipmentServiceMain.Fields.Recurring_Cost), EquipmentServiceMainDropdown.Fields.Recurring_Cost.ToString, GetType(Decimal)))

        Return m_DbFields
      End Function
      ''' <summary>
      ''' Gets or sets a collection of fields defined for current class
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          ' Built once per instance on first access.
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property
      ''' <summary>
      ''' Return a specific field from available fields on the view
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As EquipmentServiceMainDropdown.Fields) As DBField
        Get
          ' Looks the field up by enum member name; the collection holds only the six names added
          ' in GetFields.
          If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
          Return m_DbFields.Item(whichField.ToString())
        End Get
      End Property
      ''' <summary>
      ''' Name of a view
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property
    End Class
  End Class
End Namespace
