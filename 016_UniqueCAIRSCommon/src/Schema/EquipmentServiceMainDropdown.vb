' Defines the column list for a dropdown view over EquipmentServiceMain: GUID, name, part name,
' the assigned item's BilledAssignmentGUID and the two cost columns. GetFields builds the
' DBFieldCollection, ViewFields caches it in m_DbFields, and ViewFieldItem looks columns up by
' enum name. The Fields enum also names the columns of EquipmentServiceMainDropdownDynamic.
Imports Unique.CoreBase.Root.DAOCore.DAOBaseFields
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField.DropDownInsertInfo

Namespace Schema

  Partial Public Class View
    ''' <summary>
    ''' Dropdown for getting one field from a view of EqupmentServiceMain
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class EquipmentServiceMainDropdown
      Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition
      ''' <summary>
      ''' Each member's ToString is used as a view column name; GetFields adds only the first six
      ''' members.
      ''' </summary>
      Public Enum Fields
        GUID
        Equipment_Name
        Part_Name
        BilledAssignmentGUID
        One_Time_Cost
        Recurring_Cost
          Managment_Level_3_Name
          Equipment_Type
          Equipment_Or_Service_Name
          Adjusted_One_Time_Cost
          Further_Account_Detail
          Managment_Level_1_Name
      End Enum


      ''' <summary>
      ''' Maps each source column to its view column name. Equipment_or_Service_Name appears as
      ''' Equipment_Name, and BilledAssignmentGUID comes from the assigned item table while the
      ''' others come from the main table.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim serviceMain As New EquipmentServiceMain()
        Dim serviceItem As New EquipmentServiceItem()
        Dim assignedItem As New EquipmentServiceAssignedItem()

        ' Writes m_DbFields directly as well as returning it, so the cache is filled even when
        ' GetFields is called on its own.
        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(serviceMain.TableName, serviceMain.Fn(EquipmentServiceMain.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
        m_DbFields.Add(New DBField(serviceMain.TableName, serviceMain.Fn(EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fields.Equipment_Name.ToString, GetType(String)))
        m_DbFields.Add(New DBField(serviceMain.TableName, serviceMain.Fn(EquipmentServiceMain.Fields.Part_Name), Fields.Part_Name.ToString, GetType(String)))
        m_DbFields.Add(New DBField(assignedItem.TableName, assignedItem.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), Fields.BilledAssignmentGUID.ToString, GetType(Guid)))
        m_DbFields.Add(New DBField(serviceMain.TableName, serviceMain.Fn(EquipmentServiceMain.Fields.One_Time_Cost), Fields.One_Time_Cost.ToString, GetType(Decimal)))
        m_DbFields.Add(New DBField(serviceMain.TableName, serviceMain.Fn(EquipmentServiceMain.Fields.Recurring_Cost), Fields.Recurring_Cost.ToString, GetType(Decimal)))

        Return m_DbFields
      End Function
      ''' <summary>
      ''' Gets or sets a collection of fields defined for current class
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          ' Built lazily on first access and then reused by this instance.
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
          ' Goes through ViewFields so an early lookup still fills the cache; the key is the enum
          ' member's name, which matches the names given in GetFields.
          If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
          Return m_DbFields.Item(whichField.ToString())
        End Get
      End Property
      ''' <summary>
      ''' Name of a view
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property
    End Class
  End Class
End Namespace
