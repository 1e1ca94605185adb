' Defines the schema of a log table for rows that failed to import. Each row holds the import
' template in use, the row number and the reason for failure. DBFields builds the field list
' through GetFields on first use and caches it. CreateTableConstraints,
' CreateForeignKeyConstraints and CreateIndexes each take the DataSet being built and add, in
' turn, the GUID unique constraint, the cascading link to the template table and a composite
' lookup index. Each column's name comes from the Fields member name, in both GetFields and Fn.
Imports ADODB
Imports System.Guid
Imports Unique.Utilities

Namespace Schema

Partial Public Class BillingFundedProgramImportTemplateFailureLog
    Implements IClsDatabaseSchema, IClsDataDefinition


#Region " Table Properties "

  ''' <summary>
  ''' Renaming a member renames its column, because ToString on the member supplies the column name
  ''' everywhere in this class.
  ''' </summary>
  Public Enum Fields

    GUID

    'Relationship to the import template record.
    FundedProgramImportTemplateGUID

    Row_Number
    Reason_for_Failure

  End Enum


  Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

    Dim objPropertiesToReturn As New Unique.Meta.DBSchema.MetaSchemaProperties

    With objPropertiesToReturn

      .ActionClass.Add("BillingAccount")

    End With

    Return objPropertiesToReturn

  End Function


  Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property

  ''' <summary>
  ''' Builds a new collection and also stores it in m_DbFields. DBFields calls it only while that
  ''' field is Nothing.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection

    ' DefaultNewGUID gives each new row its own key value.
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultNewGUID))

    m_DbFields.Add(New DBField(TableName, Fields.FundedProgramImportTemplateGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "Relates back to the template that was being used when the import errors occurred."))

    m_DbFields.Add(New DBField(TableName, Fields.Row_Number.ToString, True, GetType(Int32), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "The number of the row that failed.  This information can be used to look up the related row in the file that was imported."))

    m_DbFields.Add(New DBField(TableName, Fields.Reason_for_Failure.ToString, True, GetType(String), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "The reason why the row failed to import."))

    Return m_DbFields

  End Function

  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get

      ' The first read fills the cache, and later reads return that same collection instance.
      If m_DbFields Is Nothing Then m_DbFields = GetFields()

      Return m_DbFields

    End Get
  End Property

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

    ' Only GUID is unique, so the same template and row number pair may appear more than once.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

  End Sub

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    ' Passes Cascade for both rule arguments of the link to the template's GUID.
    BillingFundedProgramImportTemplateMain.RelateToGUID(dsNew, TableName, Fn(Fields.FundedProgramImportTemplateGUID), Rule.Cascade, Rule.Cascade)

  End Sub

  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    ' The column order puts the template first and the row number second, so the index serves
    ' lookups by template and then by row within it.
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.FundedProgramImportTemplateGUID), Fn(Fields.Row_Number)})

  End Sub

#End Region

#Region " Code Generated Functions "

#Region " Field Enumeration "


  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      ' Looks up by the member's name, so DBFields must hold a field named exactly like the
      ' member.
      Return DBFields(WhichField.ToString)
    End Get
  End Property

  Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get

      Dim strField As String = WhichField.ToString

      ' For example, Row_Number with IncludeTableInName set becomes the table name, a dot, then
      ' Row_Number.
      If IncludeTableInName Then strField = Me.TableName & "." & strField

      Return strField

    End Get
  End Property

#End Region

  Public ReadOnly Property Description() As String
    Get
      Return "Keeps track of any rows that failed to import, and the reason why the import failed for that row.  This data gets cleared from the database before each new import, so all failures relate to the last attempted import."
    End Get
  End Property

#End Region

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property

End Class

End Namespace
