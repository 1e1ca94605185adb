' Defines a view of every row filter column plus the template GUID taken from the filter's
' template column. The fields are the filter table's own fields, with the template GUID added
' under the AdditionalFields name. The query joins filter to column with an inner join. Fn and
' FnAdditional return plain enum names without a view prefix, and the two lookups read the cached
' list.
Option Strict On
Option Explicit On 

Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

  Partial Public Class VendorMediaImportTemplateRowFilterList
    Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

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

#Region "View Implementation"

    ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim f = New VendorMediaImportTemplateRowFilter
        Dim c = New VendorMediaImportTemplateColumn

        Dim returnValue As New System.Text.StringBuilder(1500)

        ' Passes the filter table's own fields and name along with the view fields. It then
        ' appends the filter table followed by ".*", so every column of the filter table is also
        ' in the select list.
        returnValue.Append(CreateSelectClause(ViewFields, databaseType, f.DBFields, f.TableName))
        returnValue.Append(",")
        returnValue.Append(f.TableName)
        returnValue.Append(".*")

        returnValue.Append(FROM)
        ' Inner join on the filter's column GUID equal to the column's GUID: a filter whose column
        ' row is missing is left out of the view.
        returnValue.Append(SQLInnerJoin(f.TableName, f.Fn(VendorMediaImportTemplateRowFilter.Fields.VendorMediaImportTemplateColumnGUID), c.TableName, c.Fn(VendorMediaImportTemplateColumn.Fields.GUID), True))

        Return returnValue.ToString
      End Get
    End Property


    ''' <summary>
    ''' Returns the bare enum name; unlike the other views here there is no option to prefix the
    ''' view name.
    ''' </summary>
    ReadOnly Property Fn(ByVal whichField As VendorMediaImportTemplateRowFilter.Fields) As String
      Get
        Return whichField.ToString

      End Get
    End Property

    Private m_DbFields As Utilities.DBFieldCollection
    ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Holds the one column that comes from outside the filter table; its member name is the
    ''' column's alias in the view.
    ''' </summary>
    Enum AdditionalFields
      VendorMediaImportTemplateGUID
    End Enum
    Private Function GetFields() As Utilities.DBFieldCollection

      Dim f = New VendorMediaImportTemplateRowFilter
      Dim c = New VendorMediaImportTemplateColumn

      ' Starts from the filter's own field collection, so each filter column keeps its own name
      ' and ViewFieldItem can find it by VendorMediaImportTemplateRowFilter.Fields.
      Dim returnValue = f.DBFields

      returnValue.Add(c(VendorMediaImportTemplateColumn.Fields.VendorMediaImportTemplateGUID), AdditionalFields.VendorMediaImportTemplateGUID.ToString)

      Return returnValue
    End Function

    ''' <summary>
    ''' Looks up a filter column by its enum name in the cached list, filling the cache first if
    ''' needed.
    ''' </summary>
    ReadOnly Property ViewFieldItem(ByVal whichField As VendorMediaImportTemplateRowFilter.Fields) As Utilities.DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Same lookup as ViewFieldItem, for the template GUID added in GetFields.
    ''' </summary>
    ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As Utilities.DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Returns the alias as added in GetFields, without a view prefix.
    ''' </summary>
    ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
      Get
        Return whichField.ToString
      End Get
    End Property

    Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

#End Region


  End Class ' Class VendorMediaImportTemplateRowFilterList
End Class ' Partial Public Class View
End Namespace
