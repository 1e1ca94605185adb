' Defines a view that flattens each import template column with its row filters, each filter's
' alternate mapping, and the import column index of the column that mapping points at. The
' template to column join is inner; the filter and mapping joins are left outer, so columns
' without filters and filters without mappings still appear with empty values there. The column
' table is joined a second time under the TempCol alias to read the mapped column's index.
' GetFields gives every column an alias from the Fields enum, and ViewFields caches that list for
' the select clause and for the lookups.
Option Strict On
Option Explicit On 

Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

  Partial Public Class VendorMediaImportTemplateList
    Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

    ''' <summary>Alias of the second copy of the template column table (the alternate mapping's target column).</summary>
    Private Const TempColName As String = "TempCol"

    ''' <summary>
    ''' Registers the vendor, vendor invoice and billing account action classes as the ones tied to
    ''' this view.
    ''' </summary>
    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
      Dim returnValue = New DBSchema.MetaSchemaProperties

      returnValue.ActionClass.Add(Actions.Vendor.ClassName)
      returnValue.ActionClass.Add(Actions.VendorInvoice.ClassName)
      returnValue.ActionClass.Add(Actions.BillingAccount.ClassName)

      Return returnValue
    End Function

    ''' <summary>
    ''' Member names are the view's column aliases, in three groups: template and column, row
    ''' filter, then alternate mapping. AltMap_Column_Index is the one read from the TempCol copy of
    ''' the column table.
    ''' </summary>
    Public Enum Fields
      GUID
      Template_ColumnGUID
      Import_Column_Index
      Import_Column_Name
      Related_Column_Name
      BillableCostTypeGUID
      BillableCostGUID
      BillableItemGUID
      Mask
      Alternate_Name

      Row_FilterGUID
      Search_Type
      Value
      End_Value
      Exclude_Matches
      Order_Of_Execution

      AltMap_TemplateColumnGUID
      AltMap_CAIRS_Related_Column_Name
      AltMap_Mask
      AltMap_BillableCostTypeGUID
      AltMap_BillableCostGUID
      AltMap_BillableItemGUID
      AltMap_Column_Index
    End Enum

    ''' <summary>
    ''' Builds the aliased column list in enum order. Each source table has its own GUID column, so
    ''' the aliases are what keep them distinct in one row.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
      Dim t = New VendorMediaImportTemplate
      Dim c = New VendorMediaImportTemplateColumn
      Dim rf = New VendorMediaImportTemplateRowFilter
      Dim a = New VendorMediaImportTemplateRowFilterAlternateMapping

      Dim returnValue = New Utilities.DBFieldCollection
      ' GUID here is the template's GUID; the column's own GUID is exposed as Template_ColumnGUID.
      returnValue.Add(t(VendorMediaImportTemplate.Fields.GUID), Fields.GUID.ToString)

      returnValue.Add(c(VendorMediaImportTemplateColumn.Fields.GUID), Fields.Template_ColumnGUID.ToString)
      returnValue.Add(c(VendorMediaImportTemplateColumn.Fields.Import_Column_Index), Fields.Import_Column_Index.ToString)
      returnValue.Add(c(VendorMediaImportTemplateColumn.Fields.Import_Column_Name), Fields.Import_Column_Name.ToString)
      returnValue.Add(c(VendorMediaImportTemplateColumn.Fields.Related_Column_Name), Fields.Related_Column_Name.ToString)
      ' The column's EquipmentService type, main and item GUIDs are exposed under the BillableCost
      ' type, cost and item names.
      returnValue.Add(c(VendorMediaImportTemplateColumn.Fields.EquipmentServiceTypeGUID), Fields.BillableCostTypeGUID.ToString)
      returnValue.Add(c(VendorMediaImportTemplateColumn.Fields.EquipmentServiceMainGUID), Fields.BillableCostGUID.ToString)
      returnValue.Add(c(VendorMediaImportTemplateColumn.Fields.EquipmentServiceItemGUID), Fields.BillableItemGUID.ToString)
      returnValue.Add(c(VendorMediaImportTemplateColumn.Fields.Mask), Fields.Mask.ToString)
      returnValue.Add(c(VendorMediaImportTemplateColumn.Fields.Alternate_Name), Fields.Alternate_Name.ToString)

      ' Row filter fields; through the left outer join these are empty for a column that has no
      ' filter.
      returnValue.Add(rf(VendorMediaImportTemplateRowFilter.Fields.GUID), Fields.Row_FilterGUID.ToString)
      returnValue.Add(rf(VendorMediaImportTemplateRowFilter.Fields.Search_Type), Fields.Search_Type.ToString)
      returnValue.Add(rf(VendorMediaImportTemplateRowFilter.Fields.Value), Fields.Value.ToString)
      returnValue.Add(rf(VendorMediaImportTemplateRowFilter.Fields.End_Value), Fields.End_Value.ToString)
      returnValue.Add(rf(VendorMediaImportTemplateRowFilter.Fields.Exclude_Matches), Fields.Exclude_Matches.ToString)
      returnValue.Add(rf(VendorMediaImportTemplateRowFilter.Fields.Order_Of_Execution), Fields.Order_Of_Execution.ToString)

      ' Alternate mapping fields, aliased with the AltMap_ prefix so they do not clash with the
      ' column's own Related_Column_Name, Mask and cost GUIDs above.
      returnValue.Add(a(VendorMediaImportTemplateRowFilterAlternateMapping.Fields.VendorMediaImportTemplateColumnGUID), Fields.AltMap_TemplateColumnGUID.ToString)
      returnValue.Add(a(VendorMediaImportTemplateRowFilterAlternateMapping.Fields.Related_Column_Name), Fields.AltMap_CAIRS_Related_Column_Name.ToString)
      returnValue.Add(a(VendorMediaImportTemplateRowFilterAlternateMapping.Fields.Mask), Fields.AltMap_Mask.ToString)
      returnValue.Add(a(VendorMediaImportTemplateRowFilterAlternateMapping.Fields.EquipmentServiceTypeGUID), Fields.AltMap_BillableCostTypeGUID.ToString)
      returnValue.Add(a(VendorMediaImportTemplateRowFilterAlternateMapping.Fields.EquipmentServiceMainGUID), Fields.AltMap_BillableCostGUID.ToString)
      returnValue.Add(a(VendorMediaImportTemplateRowFilterAlternateMapping.Fields.EquipmentServiceItemGUID), Fields.AltMap_BillableItemGUID.ToString)

      ' A fresh column instance supplies the index field whose table name is switched to the alias
      ' next. This keeps the change away from the instance already used above.
      c = New VendorMediaImportTemplateColumn
      Dim df = c(VendorMediaImportTemplateColumn.Fields.Import_Column_Index)
      ' Must equal the alias used in the extra join of CreateViewSelectQueryText, or the field
      ' would point at a table name the query does not define.
      df.TableName = TempColName
      returnValue.Add(df, Fields.AltMap_Column_Index.ToString)

      Return returnValue

    End Function


#Region "View Implementation"

    ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim returnValue As New System.Text.StringBuilder(1024)

        Dim t = New VendorMediaImportTemplate
        Dim c = New VendorMediaImportTemplateColumn
        Dim f = New VendorMediaImportTemplateRowFilter
        Dim a = New VendorMediaImportTemplateRowFilterAlternateMapping

        returnValue.Append(CreateSelectClause(ViewFields, databaseType))

        returnValue.Append(FROM)
        ' Inner join: a template with no columns produces no rows. Only this first join passes
        ' True.
        returnValue.Append(SQLInnerJoin(c.TableName, c.Fn(VendorMediaImportTemplateColumn.Fields.VendorMediaImportTemplateGUID), t.TableName, t.Fn(VendorMediaImportTemplate.Fields.GUID), True))
        ' A left outer join keeps each column even when it has no row filters; a column with two
        ' filters yields two rows.
        returnValue.Append(SQLLeftOuterJoin(c.TableName, c.Fn(VendorMediaImportTemplateColumn.Fields.GUID), f.TableName, f.Fn(VendorMediaImportTemplateRowFilter.Fields.VendorMediaImportTemplateColumnGUID)))
        ' Keeps filters that have no alternate mapping; the AltMap fields are then empty for that
        ' row.
        returnValue.Append(SQLLeftOuterJoin(f.TableName, f.Fn(VendorMediaImportTemplateRowFilter.Fields.GUID), a.TableName, a.Fn(VendorMediaImportTemplateRowFilterAlternateMapping.Fields.VendorMediaImportTemplateRowFilterGUID)))
        ' The column table is already in the query under its own name, so reading the mapped
        ' column needs a second, aliased copy. For example, a mapping whose column GUID is that of
        ' column X puts X's Import_Column_Index into AltMap_Column_Index.
        returnValue.Append(" LEFT OUTER JOIN ")
        returnValue.Append(c.TableName & " AS " & TempColName & " ON ")
        ' Matches the mapping's column GUID against the GUID of the aliased copy; a row with no
        ' mapping finds no match and keeps an empty index.
        returnValue.Append(a.Fn(VendorMediaImportTemplateRowFilterAlternateMapping.Fields.VendorMediaImportTemplateColumnGUID, True) & " = " & TempColName & ".GUID ")

        Return returnValue.ToString
      End Get
    End Property

    ''' <summary>
    ''' Returns the alias, prefixed with the view name and a dot when includeViewName is True.
    ''' </summary>
    ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then Return ViewName & "." & whichField.ToString
        Return whichField.ToString
      End Get
    End Property


    ''' <summary>
    ''' Cache of the view's columns, built once by ViewFields and read by the lookups.
    ''' </summary>
    Private m_DbFields As Utilities.DBFieldCollection
    ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        ' Only the first access runs GetFields; later ones return the same collection, including
        ' the TempCol table name set there.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
    ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
      Get
        ' Filling through ViewFields makes the lookup work even when it is the first use of the
        ' view.
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

    Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

#End Region


  End Class 'VendorMediaImportTemplateList
End Class ' Class

End Namespace
