Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore.DAOBaseFields
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    ''' <summary>
    ''' Item dropdown that joins EquipmentServiceItem with BilledCostRecurring to determine if item is in use
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class EquipmentServiceItemDropdown
      Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition
      ''' <summary>
      ''' Create a string on how the view will look like with inner joins
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          ' Holds one instance of each table class so names are looked up consistently.
          Dim schema As New QuerySchema()
          Dim sqlJoin As DAOCore.DAOSqlJoin
          Dim strSql As New System.Text.StringBuilder(1024)

          ' The select and group-by clauses are both built from ViewFields, so adding a field here
          ' keeps the two in step.
          strSql.Append(View.CreateSelectClause(ViewFields, databaseType))
          strSql.Append(FROM)

          sqlJoin = New DAOCore.DAOSqlJoin(strSql)
          ' The inner join keeps only items that have at least one assigned-item row. An item with
          ' several assigned rows yields one row per assignment before grouping.
          strSql.Append(ADOMod.SQLInnerJoin(schema.Item.TableName, schema.Item.Fn(EquipmentServiceItem.Fields.GUID), schema.AssignedItem.TableName, schema.AssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), True, Nothing, False))

          strSql.Append(View.CreateGroupByClause(ViewFields, databaseType))

          Return strSql.ToString
        End Get
      End Property
      ''' <summary>
      ''' Get the field name with or without the view prefix
      ''' </summary>
      ''' <param name="whichField">Schema field you want</param>
      ''' <param name="includeViewName">If you want to include the ViewName in your response</param>
      ''' <returns>Schema field with or without the views name</returns>
      ''' <remarks></remarks>
      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          ' The prefix is a literal, not ViewName. Renaming the class or view does not change it.
          If includeViewName Then
            Return "EquipmentServiceItemDropdown." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property
      ''' <summary>
      ''' Schema for formatting query
      ''' </summary>
      ''' <remarks></remarks>
      Private Class QuerySchema
        Public Item As New EquipmentServiceItem
        Public AssignedItem As New EquipmentServiceAssignedItem
        Public Main As New EquipmentServiceMain
      End Class

      Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim metaProperties = New MetaSchemaProperties()
        metaProperties.ActionClass.Add("EquipmentServiceMain")
        metaProperties.ActionClass.Add("EquipmentServiceItem")
        Return metaProperties
      End Function
      ''' <summary>
      ''' Creates a list of fields defined for Dropdown
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        ' Unlike the other views, this returns a new collection without touching m_DbFields.
        ' ViewFields does the caching.
        Dim q As New QuerySchema
        Dim dbfields = New DBFieldCollection
        dbfields.Add(New DBField(q.Item.TableName, q.Item.Fn(EquipmentServiceItem.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
        dbfields.Add(New DBField(q.Item.TableName, q.Item.Fn(EquipmentServiceItem.Fields.Equipment_or_Service_ID), Fields.Equipment_or_Service_ID.ToString, GetType(String)))
        dbfields.Add(New DBField(q.Item.TableName, q.Item.Fn(EquipmentServiceItem.Fields.Serial_Number), Fields.Serial_Number.ToString, GetType(String)))
        dbfields.Add(New DBField(q.Item.TableName, q.Item.Fn(EquipmentServiceItem.Fields.Property_Identifier), Fields.Property_Identifier.ToString, GetType(String)))
        ' BilledAssignmentGUID is taken from the assigned-item table and depends on the join to
        ' it.
        dbfields.Add(New DBField(q.AssignedItem.TableName, q.AssignedItem.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), Fields.BilledAssignmentGUID.ToString, GetType(Guid)))
        dbfields.Add(New DBField(q.Item.TableName, q.Item.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available), Fields.TotalQuantityAvailable.ToString, GetType(Decimal)))
        Return dbfields
      End Function
      ''' <summary>
      ''' Gets or sets a collection of fields defined for current class
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property
      ''' <summary>
      ''' Return a specific field from available fields on the view
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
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
        Public Enum Fields
            GUID
            Equipment_or_Service_ID
            Serial_Number
            Property_Identifier
            BilledAssignmentGUID
            TotalQuantityAvailable
        End Enum
    End Class
  End Class
End Namespace
