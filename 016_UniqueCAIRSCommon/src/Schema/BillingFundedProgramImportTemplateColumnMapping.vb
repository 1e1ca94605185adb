Imports ADODB
Imports System.Guid
Imports Unique.Utilities

Namespace Schema

Partial Public Class BillingFundedProgramImportTemplateColumnMapping
    Implements IClsDatabaseSchema, IClsDataDefinition


#Region " Table Properties "

  ''' <summary>
  ''' Each member name is also the column name, because GetFields and Fn both use ToString. Renaming
  ''' a member renames the column and breaks stored data or queries that use the old name.
  ''' </summary>
  Public Enum Fields

    GUID

    'Relationship to the import template record.
    FundedProgramImportTemplateGUID

    'Data that gets mapped directly to the parameter span_Column_Heading_Caption was added
    '  because of an Access limitation:  The Access ODBC driver can only return a maximum of 
    '  255 characters, and it was making everything below this column read as zero when imported
    '  via OLEDB for Jet.

    'Int16 is a CLR data type (ADODB data type = adSmallInt).
    'Do not use values higher than span_Int16_Max_Value in this field.
    Column_Index
    Sort
    Column_Heading_Caption
    Related_System_Field_Name
    Replace_Text_Regular_Expression

    'Format (also called Format_String) information is taken from the following link
    '  http:'msdn.microsoft.com/en-us/library/26etazsy(v=vs.90).aspx
    Format_String

    'Functionality assumption:  Masks are always constant.  If I need a variable mask, then I need to create custom user functionality that will return the resulting value.
    Mask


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
  ''' Builds the columns in enum order. It sets m_DbFields itself as well as returning it, so the
  ''' cache is filled even when this is called directly.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection

    ' GUID gets a new value by default, so an insert need not supply one. CreateTableConstraints
    ' keeps it unique.
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultNewGUID))

    m_DbFields.Add(New DBField(TableName, Fields.FundedProgramImportTemplateGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "Relates to the funded program import template record."))

    ' Int16 holds at most 32767, so a column index above that will not fit.
    m_DbFields.Add(New DBField(TableName, Fields.Column_Index.ToString, True, GetType(Int16), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "The index of the column to import from."))

    m_DbFields.Add(New DBField(TableName, Fields.Sort.ToString, False, GetType(Int16), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "The order to sort data during import."))

    m_DbFields.Add(New DBField(TableName, Fields.Column_Heading_Caption.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "The text for the import column heading."))

    m_DbFields.Add(New DBField(TableName, Fields.Related_System_Field_Name.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "The name of the field in the cairs.net database that the data will be imported into."))

    m_DbFields.Add(New DBField(TableName, Fields.Replace_Text_Regular_Expression.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "If advanced text replacement is needed, this is the .net framework regular expression to find and replace with nothing."))

    m_DbFields.Add(New DBField(TableName, Fields.Format_String.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "Specifies how the data should be formatted before importing into the database.  To see formatting options, go to http://msdn.microsoft.com/en-us/library/26etazsy(v=vs.90).aspx"))

    ' Mask is the only column here with a nonzero size, 100. A longer mask will not fit.
    m_DbFields.Add(New DBField(TableName, Fields.Mask.ToString, False, GetType(String), 100, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "Mask is used to modify the data coming from the import source."))

    Return m_DbFields

  End Function

  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get

      ' Built on first read and reused for the life of this instance.
      If m_DbFields Is Nothing Then m_DbFields = GetFields()

      Return m_DbFields

    End Get
  End Property

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

    ' Only GUID is unique. Two mappings may share the same template and Column_Index.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

  End Sub

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    ' Both rules cascade. Deleting a template deletes its mappings, and a changed template GUID is
    ' carried into them.
    BillingFundedProgramImportTemplateMain.RelateToGUID(dsNew, TableName, Fn(Fields.FundedProgramImportTemplateGUID), Rule.Cascade, Rule.Cascade)


  End Sub

  ''' <summary>
  ''' No nonunique indexes are created for this table.
  ''' </summary>
  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

  End Sub

#End Region

#Region " Code Generated Functions "

#Region " Field Enumeration "


  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return DBFields(WhichField.ToString)
    End Get
  End Property

  Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get

      Dim strField As String = WhichField.ToString

      ' Example: with True the result is the table name, a dot, then the member name, such as
      ' "Column_Index".
      If IncludeTableInName Then strField = Me.TableName & "." & strField

      Return strField

    End Get
  End Property

#End Region

  Public ReadOnly Property Description() As String
    Get
      Return "Column mapping for Funded Program Import Template"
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
