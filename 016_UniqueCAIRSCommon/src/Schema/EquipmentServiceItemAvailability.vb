Imports Unique.CoreBase.Root.DAOCore.DAOBaseFields
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    ''' <summary>
    ''' This view is a 1:M relationship of EquipmentServiceItemInUse view to the EquipmentServiceItem
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class EquipmentServiceItemAvailability
      Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

      Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties
        metaProperties.ActionClass.Add("EquipmentServiceMain")
        metaProperties.ActionClass.Add("EquipmentServiceItem")
        Return metaProperties
      End Function
      ''' <summary>
      ''' Outputs the string associated with this view when called
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim serviceItemInUse As New EquipmentServiceItemInUse()
          Dim serviceItemInfo As New EquipmentServiceItem()
          Dim strSql As New System.Text.StringBuilder(1500)

          strSql.Append(View.CreateSelectClause(ViewFields, databaseType, serviceItemInfo.DBFields, serviceItemInfo.TableName))

          ' Appends every item-table column, so a column added to the item table also appears in
          ' this view.
          strSql.Append("," & serviceItemInfo.TableName & ".*")

          strSql.Append(FROM)
          ' The right outer join keeps every item row. Items with no row in
          ' EquipmentServiceItemInUse get NULL in the in-use GUID column. This SQL names the
          ' EquipmentServiceItemInUse view, so that view must exist in the database before this
          ' one is created.
          strSql.Append(ADOMod.SQLRightOuterJoin(serviceItemInUse.ViewName, serviceItemInUse.Fn(EquipmentServiceItemInUse.Fields.EquipmentServiceItemGUID), serviceItemInfo.TableName, serviceItemInfo.Fn(EquipmentServiceItem.Fields.GUID), True, Nothing))

          Return strSql.ToString
        End Get
      End Property
      ''' <summary>
      ''' Returns the schema name for a field
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As EquipmentServiceItem.Fields) As String
        Get
          Return whichField.ToString
        End Get
      End Property
      ''' <summary>
      ''' View Schema fields
      ''' </summary>
      ''' <remarks></remarks>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property
      ''' <summary>
      ''' Get fields for this view schema
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim curField As DBField
        Dim serviceItemInfo As New EquipmentServiceItem()
        Dim viewSchema As New EquipmentServiceItemInUse()

        m_DbFields = serviceItemInfo.DBFields
        ' The in-use field is repointed to the view. PermName must take the old NameInView before
        ' it is overwritten, because that alias is the column's real name inside the in-use view.
        curField = viewSchema.ViewFieldItem(EquipmentServiceItemInUse.Fields.EquipmentServiceItemGUID)
        curField.TableName = viewSchema.ViewName
        curField.PermName = curField.NameInView
        ' Renamed to the AdditionalFields name so it does not collide with the item table's own
        ' GUID column.
        curField.NameInView = AdditionalFields.EquipmentServiceItemGUID.ToString()
        ' Inserted at position 0, so it becomes the first column of the view.
        m_DbFields.Insert(0, curField)
        Return m_DbFields
      End Function
      ''' <summary>
      ''' Return a specific field from available fields on the view
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As EquipmentServiceItem.Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
          Return m_DbFields.Item(whichField.ToString())
        End Get
      End Property
      ''' <summary>
      ''' Return a specific field from a view that is not registered in the table schema
      ''' </summary>
      ''' <param name="whichField"></param>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
        Get
          ' AdditionalFields names are looked up in the same collection as the item-table fields.
          If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
          Return m_DbFields.Item(whichField.ToString())
        End Get
      End Property
      ''' <summary>
      ''' Return the schema name for a field that is not registered in the table schema
      ''' </summary>
      ''' <param name="whichField">Field you want</param>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
        Get
          Return whichField.ToString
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
        Public Enum AdditionalFields
            EquipmentServiceItemGUID
            Configuration_Package_Items_Guid
            EquipmentGUID
        End Enum
    End Class
  End Class
End Namespace
