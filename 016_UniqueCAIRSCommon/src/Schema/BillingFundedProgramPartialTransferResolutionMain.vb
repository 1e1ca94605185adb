' Defines the schema of a table of partial transfer resolutions that holds only a GUID key and a
' resolution date, and lets other tables refer to it. DBFields caches the list from GetFields. The
' schema methods add a unique GUID constraint and a non-unique date index to the DataSet being
' built, and create no foreign key from this table. The shared RelateToGUID and GUIDRelationship
' let other schema classes build a foreign key to this GUID or describe a relationship to it. Each
' does so by making an instance to read TableName and the column names.
Imports ADODB
Imports System.Guid
Imports Unique.Utilities

Namespace Schema

Partial Public Class BillingFundedProgramPartialTransferResolutionMain
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region " Table Properties "

  ''' <summary>
  ''' Member names double as column names through ToString in GetFields and Fn.
  ''' </summary>
  Public Enum Fields

    GUID

    Resolution_Date

  End Enum

  ''' <summary>
  ''' Returns the meta properties for the class.
  ''' </summary>
  Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

    Dim objPropertiesToReturn As New Unique.Meta.DBSchema.MetaSchemaProperties

    With objPropertiesToReturn

      .ActionClass.Add("BillingAccount")

    End With

    Return objPropertiesToReturn

  End Function

  ''' <summary>
  ''' Returns the table name for the class.
  ''' </summary>
  Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property


  ''' <summary>
  ''' Returns the field definitions for the class.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    ' Replaces any cached collection with a fresh one and returns it.
    m_DbFields = New DBFieldCollection

    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultNewGUID))

    ' Resolution_Date has no default, so the caller must give the date when adding a row.
    m_DbFields.Add(New DBField(TableName, Fields.Resolution_Date.ToString, True, GetType(DateTime), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "The date that the partial resolution was done."))

    Return m_DbFields

  End Function

  ''' <summary>
  ''' Returns the field definitions for the table.
  ''' </summary>
  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get

      ' Builds the list only on the first read and reuses it after that.
      If m_DbFields Is Nothing Then m_DbFields = GetFields()

      Return m_DbFields

    End Get
  End Property


  ''' <summary>
  ''' Creates UNIQUE constraints - new artificial key and base key constraints.
  ''' </summary>
  Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

    ' GUID is the only unique column.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

  End Sub

  ''' <summary>
  ''' Creates Foreign Key Constraints for the table.
  ''' </summary>
  Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

  End Sub


  ''' <summary>
  ''' Creates nonunique indexes for the table.
  ''' </summary>
  Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    ' The index is non-unique, so several resolutions may share one date.
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Resolution_Date)})

  End Sub

#End Region

#Region " Code Generated Functions "

#Region " Field Enumeration "


  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      ' Fails to match if a member name differs from the name its field was added under.
      Return DBFields(WhichField.ToString)
    End Get
  End Property

  Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get

      Dim strField As String = WhichField.ToString

      ' With the flag set, the result is the table name, a dot, then the member name.
      If IncludeTableInName Then strField = Me.TableName & "." & strField

      Return strField

    End Get
  End Property

#End Region

  Public ReadOnly Property Description() As String
    Get
      Return "Keeps track of partial transfer resolutions from the FB50."
    End Get
  End Property

#End Region

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property

  ''' <summary>
  ''' Relates to this class when and where needed.
  ''' </summary>
  Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String,
                                 ByVal p_GUIDFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)

    ' The instance is needed because TableName and Fn are instance members and this method is
    ' Shared.
    Dim objIClsDataDefinition As New BillingFundedProgramPartialTransferResolutionMain

    ' Links the caller's column to this table's GUID and passes the caller's delete and update
    ' rules through unchanged.
    ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objIClsDataDefinition.TableName, p_GUIDFieldToRelate,
                            objIClsDataDefinition.Fn(BillingFundedProgramPartialTransferResolutionMain.Fields.GUID), DeleteRule, "", UpdateRule)

  End Sub


  Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship

    ' As in RelateToGUID, the instance only supplies this class's definition and field names.
    Dim objIClsDataDefinition As New BillingFundedProgramPartialTransferResolutionMain

    ' The relationship is keyed on GUID, and Resolution_Date is the only column in the list that
    ' follows the key.
    Return New DBField.SchemaRelationship(objIClsDataDefinition, BillingFundedProgramPartialTransferResolutionMain.Fields.GUID.ToString, {BillingFundedProgramPartialTransferResolutionMain.Fields.Resolution_Date.ToString})

  End Function


End Class

End Namespace
