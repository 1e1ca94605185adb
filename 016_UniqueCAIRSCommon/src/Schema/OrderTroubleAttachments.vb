Imports System
Imports System.Data
Imports Unique.Utilities

Namespace Schema

  Public Class OrderTroubleAttachments
    Implements IClsDatabaseSchema, IClsDataDefinition

    Private Const TblName As String = "OrderTroubleAttachments"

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
      SchemaKey
      MetadataKey
      RecordGUID
      Title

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

      m_DbFields.Add(New DBField(TableName, Fields.OrderGUID.ToString, True, GetType(Guid), , , , , , "Identifies the selected Work Order."))
      m_DbFields.Add(New DBField(TableName, Fields.SchemaKey.ToString, True, GetType(String), , , , , , "Identifies the Schema Key of the record."))
      m_DbFields.Add(New DBField(TableName, Fields.MetadataKey.ToString, True, GetType(String), , , , , , "Identifies the report to view the record with."))
      ' RecordGUID has no foreign key here, so this DataSet does not check that the attached
      ' record exists.
      m_DbFields.Add(New DBField(TableName, Fields.RecordGUID.ToString, True, GetType(Guid), , , , , , "Identifies the Guid of the attached record."))
      m_DbFields.Add(New DBField(TableName, Fields.Title.ToString, True, GetType(String), , , , , , "Identifies the title of the attached record."))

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

      ' A record can be attached to a given order only once. A second row with the same OrderGUID
      ' and RecordGUID breaks this constraint. GUID is also unique on its own.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.OrderGUID), Fn(Fields.RecordGUID))
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

    End Sub

    ''' <summary>
    ''' Creates the Foreign Key Constraints.
    ''' </summary>
    ''' <param name="dsNew">The dataset to alter.</param>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Deleting the OrderTrouble row deletes its attachments through Cascade. A change to the
      ' parent key is not carried over because the update rule is None.
      OrderTrouble.RelateToOrderGUID(dsNew, TableName, Fn(Fields.OrderGUID), Rule.Cascade, Rule.None)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) _
      Implements IClsDatabaseSchema.CreateIndexes
      ' No additional work required
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        ' The lookup uses the enum member's name, which is also the registered column name, so
        ' renaming a member renames the column.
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
      ' Value is concatenated as given, so it must already be SQL, such as a parameter name.
      Return Fn(WhichField, True) & [Operator] & Value
    End Function


    Public ReadOnly Property VisibleToUser As Boolean _

      Get
        Return False
      End Get
    End Property


    Public ReadOnly Property Description As String _


      Get
        Return "Identifies the Work Order, the Work Center, the Work Order/Work Center Association, and the Person the Work Order was Sent To. Provides information on the Current Status, the current Time Frame, and the current Position in the Time Frame. Allows the Current User to input information regarding the Work Order."
      End Get
    End Property

  End Class

End Namespace
