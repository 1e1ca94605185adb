Imports System.Data
Imports Unique.Utilities

Namespace Schema

  Public Class WorkOrderField
    Implements IClsDatabaseSchema, IClsDataDefinition
    Implements IClsChangedSchema

    Private Const TblName As String = "WorkOrderField"

    Private m_DbFields As DBFieldCollection

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

      Dim ObjMsp As New Meta.DBSchema.MetaSchemaProperties

      ObjMsp.ActionClass.Add("WorkOrder")

      Return ObjMsp

    End Function

    ' List of the field names
    Public Enum Fields
      GUID
      OrderGUID
      Table_Name
      Standard_Field_Name
      Value
      ExtendedValue
      IsOptional
      IsComponent
      Active
      Deleted
      FieldGroup
      HasResolutionInfo
      Required
      IsSectionHeader
      IsComplete
      LayerNumber
      ' The kind of data element ("Component", "Custom Fields") and whether the value comes from the master account (001 WorkCenterFieldControl, frm_WorkOrderDetail.6).
      Data_Element_Type
      IsFromMasterAccount
    End Enum

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ' Function to build the fields in the collection
    Private Function GetFields() As DBFieldCollection

      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))

      m_DbFields.Add(New DBField(TableName, Fields.OrderGUID.ToString, True, GetType(Guid), , , , , , "Identifies the Work Order for the Work Order Field."))
      m_DbFields.Add(New DBField(TableName, Fields.Table_Name.ToString, True, GetType(String), 256, , , , , "Provides the Table Name for the Work Order Field."))
      m_DbFields.Add(New DBField(TableName, Fields.Standard_Field_Name.ToString, True, GetType(String), 256, , , , , "Provides the Standard Field Name for the Work Order Field."))
      ' Value, ExtendedValue and IsComponent pass False as the third argument, where every other
      ' column in this table passes True.
      m_DbFields.Add(New DBField(TableName, Fields.Value.ToString, False, GetType(String), 80, , , , , "Provides the Value for the Work Order Field."))
      m_DbFields.Add(New DBField(TableName, Fields.ExtendedValue.ToString, False, GetType(String), , , , , , "Provides the Extended Value for the Work Order Field."))
      m_DbFields.Add(New DBField(TableName, Fields.IsOptional.ToString, True, GetType(Boolean), , , , , , "Indicates that this item is not required to complete the Work Order."))
      m_DbFields.Add(New DBField(TableName, Fields.IsComponent.ToString, False, GetType(Boolean), , , , , , "Provides the Is Component for the Work Order Field."))
      m_DbFields.Add(New DBField(TableName, Fields.Active.ToString, False, GetType(Boolean), , , , , , "Indicates whether the Work Order Field is active."))
      m_DbFields.Add(New DBField(TableName, Fields.Deleted.ToString, False, GetType(Boolean), , , , , , "Indicates that the Work Order Field was deleted."))
      m_DbFields.Add(New DBField(TableName, Fields.FieldGroup.ToString, False, GetType(String), 50, , , , , "The group of the field."))
      m_DbFields.Add(New DBField(TableName, Fields.HasResolutionInfo.ToString, False, GetType(Boolean), , , , , , "Whether the field holds resolution information."))
      m_DbFields.Add(New DBField(TableName, Fields.Required.ToString, False, GetType(Boolean), , , , , , "Whether the field is required."))
      m_DbFields.Add(New DBField(TableName, Fields.IsSectionHeader.ToString, False, GetType(Boolean), , , , , , "Whether the field is a section header of its work center's list rather than a data entry."))
      m_DbFields.Add(New DBField(TableName, Fields.IsComplete.ToString, False, GetType(Boolean), , , , , , "Whether the field was marked complete for the Work Order."))
      m_DbFields.Add(New DBField(TableName, Fields.LayerNumber.ToString, False, GetType(Integer), , , , , , "The nesting level of the field in its work center's list."))
      m_DbFields.Add(New DBField(TableName, Fields.Data_Element_Type.ToString, False, GetType(String), 50, , , , , "The kind of data element (Component, Custom Fields)."))
      m_DbFields.Add(New DBField(TableName, Fields.IsFromMasterAccount.ToString, False, GetType(Boolean), , , , , , "Whether the value comes from the master account."))

      Return m_DbFields

    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get

        ' The collection is built once on first use. GetFields also sets m_DbFields, so calling it
        ' again replaces the collection.
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If

        Return m_DbFields

      End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      ' Within one order, each Table_Name and Standard_Field_Name pair may appear once. The same
      ' pair can repeat across different orders. GUID is unique separately.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.OrderGUID), Fn(Fields.Table_Name), Fn(Fields.Standard_Field_Name))
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

    End Sub

    ''' <summary>
    ''' Creates the Foreign Key Constraints.
    ''' </summary>
    ''' <param name="dsNew">The dataset to alter.</param>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Delete and update rules are both None, so removing or rekeying a work order does not
      ' remove its field rows. WorkOrderFieldPosition, by contrast, cascades from WorkOrderMain.
      WorkOrderMain.RelateToOrderGUID(dsNew, TableName, Fn(Fields.OrderGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) _
      Implements IClsDatabaseSchema.CreateIndexes

      ' Value is the only indexed column. The index is non-unique because many rows may hold the
      ' same value.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Value))

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Fn = DBFieldItem(WhichField).PermName
        If IncludeTableInName = True Then
          Fn = TableName & "." & Fn
        End If
      End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      ' Value is appended unchanged, so it must already be valid SQL.
      Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' This lets another table point a column at WorkOrderField.GUID; WorkOrderFieldPosition uses
    ''' it for OrderFieldGUID. A temporary instance supplies the table and column names, and the new
    ''' table is the child side.
    ''' </summary>
    Friend Shared Sub RelateToOrderFieldGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
                                    ByVal p_OrderFieldGUIDFieldToRelate As String, _
                                    ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
      Dim ObjTable As New WorkOrderField

      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ObjTable.TableName, p_OrderFieldGUIDFieldToRelate, ObjTable.Fn(Fields.GUID), DeleteRule, "", UpdateRule)

    End Sub

    Public ReadOnly Property VisibleToUser As Boolean _

      Get
        Return True
      End Get
    End Property


    Public ReadOnly Property Description As String _


      Get
        Return "Identifies the Work Order, the Related, and the Dependient Field. Provides the Table Name, Standard Field Name, the Value and Extended Value, the Data Type, Encrypted Data, the Component, and Information Required by Administration."
      End Get
    End Property

    ''' <summary>
    ''' Each item pairs a column name with the date of its change. None of these names is in Fields,
    ''' so GetFields never builds those columns.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim ObjChanges As New List(Of Utility.ChangeSchemaItem)

      ObjChanges.Add(New Utility.ChangeSchemaItem("RelatedGUID", New System.DateTime(2012, 7, 28)))
      ObjChanges.Add(New Utility.ChangeSchemaItem("EncryptedData", New System.DateTime(2012, 7, 28)))
      ObjChanges.Add(New Utility.ChangeSchemaItem("DependentFieldGUID", New System.DateTime(2012, 7, 28)))
      ObjChanges.Add(New Utility.ChangeSchemaItem("DataType", New System.DateTime(3012, 7, 28)))

      Return ObjChanges
    End Function

  End Class

End Namespace
