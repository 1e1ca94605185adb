Imports System
Imports System.Data
Imports Unique.Utilities
Imports cUtil = Unique.CUtil.Util


Namespace Schema

  Public Class BusinessHours
    Implements IClsDatabaseSchema, IClsDataDefinition

    Private Const TblName As String = "BusinessHours"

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
      Day
      OpenTime
      CloseTime

    End Enum

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ' Function to build the fields in the collection
    Private Function GetFields() As DBFieldCollection

      m_DbFields = New DBFieldCollection

      ' GUID defaults to a new Guid and CreateTableConstraints makes it unique, so callers need
      ' not supply a key.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
      m_DbFields.Add(New DBField(TableName, Fields.Day.ToString, True, GetType(String), , , , , , "Identifies the Day."))
      ' OpenTime and CloseTime are Int16, so each holds at most 32767. Nothing here requires
      ' CloseTime to follow OpenTime.
      m_DbFields.Add(New DBField(TableName, Fields.OpenTime.ToString, True, GetType(Int16), , , , , , "Identifies the Open Time."))
      m_DbFields.Add(New DBField(TableName, Fields.CloseTime.ToString, True, GetType(Int16), , , , , , "Identifies the Close Time."))

      Return m_DbFields

    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get

        ' The collection is built on first use and then reused. GetFields also assigns m_DbFields,
        ' so calling it again would replace the collection.
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If

        Return m_DbFields

      End Get
    End Property

    ''' <summary>
    ''' The BusinessHours table must already be in dsNew. Only GUID is unique, so several rows may
    ''' share the same Day.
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
        ' The lookup uses the enum member's name, which GetFields also registers as the column
        ' name. Renaming a Fields member therefore renames the column.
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
      ' Value is appended unchanged, so it must already be valid SQL. For example, "=" and "@p1" yield
      ' "BusinessHours.<PermName>=@p1".
      Return Fn(WhichField, True) & [Operator] & Value
    End Function


    Public ReadOnly Property VisibleToUser As Boolean _

      Get
        Return False
      End Get
    End Property


    Public ReadOnly Property Description As String _


      Get
        Return "Stores Business Hours"
      End Get
    End Property

  End Class
End Namespace
