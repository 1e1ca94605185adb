Imports Unique.CoreBase.Root.DAOCore.DAOBaseFields
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    ''' <summary>
    ''' This view will get all equipment or service Items that are in use or where Delete_Date is assigned. For more information of schema see ClsSchema_EquipmentServiceItem 
    ''' or ClsSchema_EquipmentServiceAssignedItem
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class EquipmentServiceItemInUse
      Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

      Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties
        metaProperties.ActionClass.Add("EquipmentServiceMain")
        metaProperties.ActionClass.Add("EquipmentServiceItem")
        Return metaProperties
      End Function
      ''' <summary>
      ''' String defining how the view will output
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim assignedItem As New EquipmentServiceAssignedItem()
          Dim strSql As New System.Text.StringBuilder(1500)

          strSql.Append(View.CreateSelectClause(ViewFields, databaseType))
          strSql.Append(FROM)
          strSql.Append(assignedItem.TableName)

          strSql.Append(WHERE)
          ' Keeps rows whose Delete_Date is NULL, today or a future calendar day.
          ' DATEDIFF(day, ...) counts midnight boundaries, not elapsed hours. A Delete_Date of
          ' yesterday 23:59 gives 1 and is left out; a date of today gives 0 and a future date gives a
          ' negative number, and both are kept. GETDATE and DATEDIFF are SQL Server functions
          ' whatever databaseType is.
          strSql.Append(ADOMod.SQLExpr(assignedItem.Fn(EquipmentServiceAssignedItem.Fields.Delete_Date), " NULL ", False, " IS ", False, "", True) &
          [OR] &
          "DATEDIFF(day, " & assignedItem.Fn(EquipmentServiceAssignedItem.Fields.Delete_Date) & ", GETDATE()) <= 0")

          ' Grouping on the single item GUID column gives one row per item, however many
          ' qualifying assigned rows it has.
          strSql.Append(View.CreateGroupByClause(ViewFields, databaseType))

          Return strSql.ToString
        End Get
      End Property
      ''' <summary>
      ''' Return a schema field name without the view prefix
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields) As String
        Get
          Return whichField.ToString()
        End Get
      End Property
      ''' <summary>
      ''' Schema for how the data will be returned
      ''' </summary>
      ''' <remarks></remarks>
      Private Function GetFields() As DBFieldCollection
        ' The view has one column, the assigned item's EquipmentServiceItemGUID.
        Dim assignedItem As New EquipmentServiceAssignedItem()

        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(assignedItem.TableName, assignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), Fields.EquipmentServiceItemGUID.ToString, GetType(Guid)))
        Return m_DbFields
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
            EquipmentServiceItemGUID
        End Enum
    End Class
  End Class
End Namespace
