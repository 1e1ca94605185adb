Imports System
Imports System.Data
Imports Unique.Utilities
Imports cUtil = Unique.CUtil.Util


Namespace Schema

  Public Class DaysOff
    Implements IClsDatabaseSchema, IClsDataDefinition

    Private Const TblName As String = "DaysOff"

    Private m_DbFields As DBFieldCollection

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

      Dim ObjMsp As New Meta.DBSchema.MetaSchemaProperties

      ObjMsp.ActionClass.Add("WorkOrder")

      Return ObjMsp

    End Function

    ''' <summary>
    ''' Some constants used in this class for common fields
    ''' </summary>
    Private Enum CommonFieldName
      Key
    End Enum

    ' List of the field names
    Public Enum Fields

      GUID
      DayOff

    End Enum

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ' Function to build the fields in the collection
    Private Function GetFields() As DBFieldCollection

      m_DbFields = New DBFieldCollection

      ' GUID defaults to a new Guid and is made unique in CreateTableConstraints, so callers need
      ' not supply a key.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
      m_DbFields.Add(New DBField(TableName, Fields.DayOff.ToString, True, GetType(String), , , , , , "Identifies the Day."))

      Return m_DbFields

    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get

        ' The collection is built once on first use. GetFields also sets m_DbFields, so calling it
        ' again would swap in a new collection.
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If

        Return m_DbFields

      End Get
    End Property

    ''' <summary>
    ''' The DaysOff table must already be in dsNew. Only GUID is unique, so the same DayOff value
    ''' may be stored more than once.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      ' Create Constraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

    End Sub


    ''' <summary>
    ''' Creates the Foreign Key Constraints.
    ''' </summary>
    ''' <param name="dsNew">The dataset to alter.</param>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

      ' No additional work required.

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) _
      Implements IClsDatabaseSchema.CreateIndexes

      ' No additional work required

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        ' The lookup uses the enum member's name, which is also the column name GetFields
        ' registers. Renaming a member renames the column.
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
      ' Value goes in unchanged. For example, "=" and "@p1" give "DaysOff.<PermName>=@p1", so callers
      ' must pass a parameter name or an already quoted literal.
      Return Fn(WhichField, True) & [Operator] & Value
    End Function


    Public ReadOnly Property VisibleToUser As Boolean _

      Get
        Return False
      End Get
    End Property


    Public ReadOnly Property Description As String _


      Get
        Return "Stores Days Off"
      End Get
    End Property

  End Class
End Namespace
