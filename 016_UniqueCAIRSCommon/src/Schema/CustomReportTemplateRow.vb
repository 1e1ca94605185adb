' Defines the table that holds one record per row of a custom report template. Each record has a
' GUID key, the parent template's GUID, the row's position and height, and five Boolean options
' that govern how the row is kept with others, paged, totalled, shrunk or skipped when a report is
' filled. It follows the same pattern as the column schema: field definitions built lazily into a
' cached collection and looked up by enum name, a unique GUID, a cascading foreign key to
' CustomReportTemplateMain, and an index on the template GUID plus Row_Index. It also implements
' IClsChangedSchema, returning three former field names, each paired with the current enum name it
' now maps to.
Option Strict On
Option Explicit On
Option Infer Off

Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema

  Partial Public Class CustomReportTemplateRow

    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Returns a new object on each call, with the same action class used by the main and column
    ''' template schemas.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
      Dim sProperties As New Meta.DBSchema.MetaSchemaProperties()
      sProperties.ActionClass.Add("CustomReportTemplate")
      Return sProperties
    End Function

    ''' <summary>
    ''' Each item pairs a former field name, written as a literal, with the current name taken from
    ''' the Fields enum, plus a DateTime built from a raw tick count. Because the new names come
    ''' from ToString, renaming those enum members changes the targets here as well.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

      Dim returnValue As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)

      returnValue.Add(New Unique.CAIRS.Common.Schema.Utility.ChangeSchemaItem("Keep_With_Next_Row", Fields.Keep_With_Previous_Row.ToString, New DateTime(635488128000000000)))
      ' The last two entries use the same tick count, so their DateTime values are equal.
      returnValue.Add(New Unique.CAIRS.Common.Schema.Utility.ChangeSchemaItem("SubTotal_Previous_Row", Fields.Include_On_First_Page_Only.ToString, New DateTime(635493408000000000)))
      returnValue.Add(New Unique.CAIRS.Common.Schema.Utility.ChangeSchemaItem("Total_Previous_Row", Fields.Include_On_Last_Page_Only.ToString, New DateTime(635493408000000000)))

      Return returnValue

    End Function

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Defines cairs.net table name
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Defines cairs.net fields used in this table.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Private Function GetFields() As DBFieldCollection

      ' The cache is assigned here as well as in DBFields, so calling this method again replaces
      ' the collection instead of adding to it.
      m_DbFields = New DBFieldCollection()

      ' Each field is named with its enum member's ToString, which is the key DBFieldItem uses to
      ' find it later.
      Dim newGuid As New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid))
      m_DbFields.Add(newGuid)

      ' This field is linked to CustomReportTemplateMain's GUID in CreateForeignKeyConstraints and
      ' comes first in the index built by CreateIndexes.
      Dim newCustomReportTemplateGUID As New DBField(TableName, Fields.CustomReportTemplateGUID.ToString, True, GetType(Guid), , DbFieldDefault.DefaultForDataType)
      newCustomReportTemplateGUID.FieldDescription = "The custom report template that this row is from."
      m_DbFields.Add(newCustomReportTemplateGUID)

      ' Because the field is stored as Int16, row positions are limited to the Int16 range.
      Dim newRowIndex As New DBField(TableName, Fields.Row_Index.ToString, True, GetType(Int16), , DbFieldDefault.DefaultForDataType)
      newRowIndex.FieldDescription = "The index of the row within the report template."
      m_DbFields.Add(newRowIndex)

      Dim newRowHeight As New DBField(TableName, Fields.Row_Height.ToString, True, GetType(Integer), , DbFieldDefault.DefaultForDataType)
      newRowHeight.FieldDescription = "The height of the row in the template."
      m_DbFields.Add(newRowHeight)

      ' The Boolean fields from here on use DbFieldDefault.NotDefined, whereas the Guid and number
      ' fields above use DefaultForDataType.
      Dim newKeepWithNextRow As New DBField(TableName, Fields.Keep_With_Previous_Row.ToString, True, GetType(Boolean), , DbFieldDefault.NotDefined)
      newKeepWithNextRow.FieldDescription = "If new rows are being created for multiple records, this setting causes the next row to be created as well so that the data on those rows is kept together."
      m_DbFields.Add(newKeepWithNextRow)

      ' This sentence is built from the enum names, so it follows any rename. It covers the case
      ' where both page flags are False and is appended to both the first-page and last-page
      ' descriptions below.
      Dim AggregatesOnLastRowDocumentation As String = "If " & Fields.Include_On_First_Page_Only.ToString & " and " & Fields.Include_On_Last_Page_Only.ToString & " are both False, then the aggregates for this row will be a total of all data for the report and will appear on every page."

      Dim newSubTotalOnFirstPageOnly As New DBField(TableName, Fields.Include_On_First_Page_Only.ToString, True, GetType(Boolean), , DbFieldDefault.NotDefined)
      newSubTotalOnFirstPageOnly.FieldDescription = "Determines if the data for this row should be a sub-total of the previous group of rows on the same page.  " & AggregatesOnLastRowDocumentation
      m_DbFields.Add(newSubTotalOnFirstPageOnly)

      Dim newGrandTotalOnLastPageOnly As New DBField(TableName, Fields.Include_On_Last_Page_Only.ToString, True, GetType(Boolean), , DbFieldDefault.NotDefined)
      newGrandTotalOnLastPageOnly.FieldDescription = "Determines if the data for this row should be a grand total of the previous row for the last page of the report.  " & AggregatesOnLastRowDocumentation
      m_DbFields.Add(newGrandTotalOnLastPageOnly)

      ' The description exempts rows that contain data from shrinking, whatever this flag is set
      ' to.
      Dim newAutomaticallyShrink As New DBField(TableName, Fields.Allow_Automatic_Shrinking.ToString, True, GetType(Boolean), , DbFieldDefault.NotDefined)
      newAutomaticallyShrink.FieldDescription = "If a report grows longer as a result of new rows being created for multiple rows of data, then this option allows other rows to shrink in height so that the entire report only gets larger if there is no more space available in these automatically shrinking rows.  Rows containing data will not automatically shrink regardless of the value of this setting."
      m_DbFields.Add(newAutomaticallyShrink)

      Dim newSkipIfNoData As New DBField(TableName, Fields.Skip_If_No_Data.ToString, True, GetType(Boolean), , DbFieldDefault.NotDefined)
      newSkipIfNoData.FieldDescription = "If true, rows that have no data in them will not be generated."
      m_DbFields.Add(newSkipIfNoData)

      Return m_DbFields

    End Function

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Initializes the DBFields for this table.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
      Get
        ' On the first read this calls GetFields; every later read returns that same collection.
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Creates presentation layer constraints.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      ' dsNew must already hold a table named TableName; otherwise dsNew.Tables returns Nothing.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
        New String() {Fn(Fields.GUID)})

    End Sub

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Creates foreign key constraints.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

      ' The row table and its template-GUID field form the referencing side. With Cascade for
      ' delete and update, removing a template in the DataSet removes its rows, and changing its
      ' GUID updates theirs.
      CustomReportTemplateMain.RelateToGUID(dsNew, TableName, Fn(Fields.CustomReportTemplateGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

      ' A composite index on template GUID and then Row_Index, for finding a template's rows in
      ' order. Being non-unique, it lets two rows of one template share an index value.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(CustomReportTemplateRow.Fields.CustomReportTemplateGUID), Fn(CustomReportTemplateRow.Fields.Row_Index)})

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
      Get
        ' The lookup key is the enum member's name, and reading this goes through DBFields, which
        ' builds the collection on first use.
        Return DBFields(WhichField.ToString())
      End Get
    End Property

    ''' <summary>
    ''' Returns PermName. With IncludeTableInName True, a table T and a PermName P give "T.P".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String

      Get
        Dim fld As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then
          fld = TableName & "." & fld
        End If
        Return fld
      End Get

    End Property

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' A user-friendly description of this record type.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public ReadOnly Property Description() As String
      Get
        Return "Keeps track of the individual rows in a custom report template"
      End Get
    End Property

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Determines if the data in this table should be shown to the user in Reports and eHelp lists.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        ' Like the column schema, this returns False; only CustomReportTemplateMain returns True.
        Return False
      End Get
    End Property

    Friend Overloads Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, _
      ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)

      ' TableName and Fn are instance members, so this Shared method needs a temporary instance to
      ' reach them.
      Dim objRowGUID As New CustomReportTemplateRow()

      ' The caller's table and field are passed first, followed by this table's name and its GUID
      ' field, so the caller's field is the one that points at a row record.
      Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objRowGUID.TableName, p_GUIDFieldToRelate, _
        objRowGUID.Fn(CustomReportTemplateRow.Fields.GUID), DeleteRule, "", UpdateRule)

    End Sub

    Friend Overloads Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship

      Dim objRowGUID As New CustomReportTemplateRow()

      ' GUID is the key and Row_Index is the extra name; both are passed as enum names rather than
      ' PermName values.
      Return New Utilities.DBField.SchemaRelationship(objRowGUID, CustomReportTemplateRow.Fields.GUID.ToString, _
        New String() {CustomReportTemplateRow.Fields.Row_Index.ToString})

    End Function

      ''' <summary>
      ''' The member names are the field keys. The first three are the current names that GetChanges
      ''' maps the former names onto.
      ''' </summary>
      Public Enum Fields
          Keep_With_Previous_Row
          Include_On_First_Page_Only
          Include_On_Last_Page_Only
          GUID
          CustomReportTemplateGUID
          Row_Index
          Row_Height
          Allow_Automatic_Shrinking
          Skip_If_No_Data
          IsTotalRow
          RowIndex
      End Enum
  End Class

End Namespace
