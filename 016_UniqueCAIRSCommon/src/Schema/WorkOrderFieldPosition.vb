Imports System
Imports System.Data
Imports Unique.Utilities
Imports cUtil = Unique.CUtil.Util


Namespace Schema

  Public Class WorkOrderFieldPosition
    Implements IClsDatabaseSchema, IClsDataDefinition

    Private Const TblName As String = "WorkOrderFieldPosition"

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
      OrderWorkCenterGUID
      OrderFieldGUID
      FieldPosition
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

      m_DbFields.Add(New DBField(TableName, Fields.OrderGUID.ToString, True, GetType(Guid), , , , , , "Identifies the Work Order."))
      m_DbFields.Add(New DBField(TableName, Fields.OrderWorkCenterGUID.ToString, True, GetType(Guid), , , , , , "Identifies the Order Work Center."))
      m_DbFields.Add(New DBField(TableName, Fields.OrderFieldGUID.ToString, True, GetType(Guid), , , , , , "Identifies the Order Field."))
      ' FieldPosition is Int16, so positions cannot exceed 32767. It is not part of any unique
      ' constraint, so two fields may share a position.
      m_DbFields.Add(New DBField(TableName, Fields.FieldPosition.ToString, True, GetType(Int16), , , , , , "Identifies the Field Position."))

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

    ''' <summary>
    ''' A field gets one position per order work center because OrderGUID, OrderWorkCenterGUID and
    ''' OrderFieldGUID are unique together. GUID is also unique on its own. The table must already
    ''' be in dsNew.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      ' Create Constraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.OrderGUID), Fn(Fields.OrderWorkCenterGUID), Fn(Fields.OrderFieldGUID))
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

    End Sub

    ''' <summary>
    ''' Creates the Foreign Key Constraints.
    ''' </summary>
    ''' <param name="dsNew">The dataset to alter.</param>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

      ' Deleting or rekeying the work order cascades to its position rows.
      WorkOrderMain.RelateToOrderGUID(dsNew, TableName, Fn(Fields.OrderGUID), Rule.Cascade, Rule.Cascade)
      ' The work center association and the field use Rule.None, so their positions are not
      ' removed or rekeyed along with them.
      WorkOrderWorkCenterAssoc.RelateToOrderWorkCenterGUID(dsNew, TableName, Fn(Fields.OrderWorkCenterGUID), Rule.None, Rule.None)
      WorkOrderField.RelateToOrderFieldGUID(dsNew, TableName, Fn(Fields.OrderFieldGUID), Rule.None, Rule.None)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) _
      Implements IClsDatabaseSchema.CreateIndexes

      ' No additional work required

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        ' The lookup uses the enum member's name, which is also the column name GetFields
        ' registers.
        Return Me.DBFields(WhichField.ToString)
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
      ' Value is inserted unchanged. For example, "=" and "@p1" give
      ' "WorkOrderFieldPosition.<PermName>=@p1".
      Return Fn(WhichField, True) & [Operator] & Value
    End Function


    Public ReadOnly Property VisibleToUser As Boolean _

      Get
        Return True
      End Get
    End Property


    Public ReadOnly Property Description As String _


      Get
        Return "Identifies the Work Order, the Work Center, the Field, and the Field Position."
      End Get
    End Property

  End Class
End Namespace
