' Defines a view that joins vendor media import projects to their vendors. It exposes every
' project column plus the vendor's name and email address under the names in AdditionalFields.
' ViewFields builds the column collection once from GetFields and caches it.
' CreateViewSelectQueryText selects those columns and inner joins the two tables. Fn, FnAdditional
' and the ViewFieldItem lookups all rely on column names matching enum member names.
Option Strict On
Option Explicit On 

Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

  Partial Public Class VendorMediaImportList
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

    ''' <summary>
    ''' Member names double as the aliases of the two vendor columns added in GetFields, so renaming
    ''' one changes the view's column name.
    ''' </summary>
    Public Enum AdditionalFields
      Vendor_Email_Address
      Vendor_Name
    End Enum

    Private Function GetFields() As Utilities.DBFieldCollection
      Dim o = New VendorMediaImportProject
      Dim v = New Vendor
      ' Starts from the project's own field collection, so every project column is in the view
      ' under its own name, and the vendor columns are added to it.
      Dim returnValue = o.DBFields

      ' The second argument is the alias the column takes in the view. It has to equal the
      ' AdditionalFields member name for FnAdditional and ViewFieldItemAdditional to find it.
      returnValue.Add(v(Vendor.Fields.Vendor_Name), AdditionalFields.Vendor_Name.ToString)

      returnValue.Add(v(Vendor.Fields.Email_Address), AdditionalFields.Vendor_Email_Address.ToString)


      Return returnValue
    End Function

#Region "View Implementation"

    ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim mip = New VendorMediaImportProject
        Dim v = New Vendor
        Dim mit = New VendorMediaImportTemplate

        Dim returnValue As New System.Text.StringBuilder(1024)

        ' The select list is built from ViewFields, so adding a field in GetFields is enough to
        ' add it to the query.
        returnValue.Append(CreateSelectClause(ViewFields, databaseType))

        returnValue.Append(FROM)
        ' Inner join on project VendorGUID equal to vendor GUID: a project whose vendor row is
        ' missing yields no row in the view.
        returnValue.Append(SQLInnerJoin(mip.TableName, mip.Fn(VendorMediaImportProject.Fields.VendorGUID), v.TableName, v.Fn(Vendor.Fields.GUID), True))


        Return returnValue.ToString

      End Get
    End Property

    ''' <summary>
    ''' Returns the enum member name, prefixed with the view name and a dot when includeViewName is
    ''' True. For example, GUID with True gives the view name followed by ".GUID".
    ''' </summary>
    ReadOnly Property Fn(ByVal whichField As VendorMediaImportProject.Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then Return ViewName & "." & whichField.ToString
        Return whichField.ToString
      End Get
    End Property

    ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then Return ViewName & "." & whichField.ToString
        Return whichField.ToString
      End Get
    End Property

    ''' <summary>
    ''' Cache for the view's columns, filled on first use by ViewFields and shared by the lookup
    ''' properties below.
    ''' </summary>
    Private m_DbFields As Utilities.DBFieldCollection
    ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        ' Only the first call runs GetFields; later calls return the same collection object, so
        ' changes made to it stay.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
    ReadOnly Property ViewFieldItem(ByVal whichField As VendorMediaImportProject.Fields) As Utilities.DBField
      Get
        ' Goes through ViewFields so the cache is filled before the lookup by name.
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

    ReadOnly Property ViewFieldItemAdditional(ByVal whichField As AdditionalFields) As Utilities.DBField
      Get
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

  End Class ' Class VendorMediaImportList
End Class ' Partial Public Class View
End Namespace
