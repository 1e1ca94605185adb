' Defines a view that lists, for each import project file, its GUID together with the GUIDs of its
' group and project. GetFields picks the three GUID columns and gives them the aliases in Fields.
' CreateViewSelectQueryText selects them and chains two inner joins: project to group, then group
' to file. ViewFields caches the columns built by GetFields, and Fn and ViewFieldItem address them
' by enum name.
Option Strict On
Option Explicit On 

Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

  Partial Public Class VendorMediaImportProjectFileList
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
    ''' Aliases of the three GUID columns; each source table's column is also named GUID, so the
    ''' aliases keep them apart in one row.
    ''' </summary>
    Public Enum Fields
      ProjectGUID
      GroupGUID
      FileGUID
    End Enum

    Private Function GetFields() As Utilities.DBFieldCollection
      Dim p = New VendorMediaImportProject
      Dim g = New VendorMediaImportProjectGroup
      Dim f = New VendorMediaImportProjectFile

      Dim returnValue = New Utilities.DBFieldCollection
      ' The second argument renames the column in the view, here the project's GUID becomes
      ' ProjectGUID.
      returnValue.Add(p(VendorMediaImportProject.Fields.GUID), Fields.ProjectGUID.ToString)

      returnValue.Add(g(VendorMediaImportProjectGroup.Fields.GUID), Fields.GroupGUID.ToString)
      returnValue.Add(f(VendorMediaImportProjectFile.Fields.GUID), Fields.FileGUID.ToString)

      Return returnValue
    End Function

#Region "View Implementation"

    ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim returnValue As New System.Text.StringBuilder(1024)

        Dim p = New VendorMediaImportProject
        Dim g = New VendorMediaImportProjectGroup
        Dim f = New VendorMediaImportProjectFile

        returnValue.Append(CreateSelectClause(ViewFields, databaseType))

        returnValue.Append(FROM)
        ' Project joins group on the group's VendorMediaImportProjectGUID, then group joins file
        ' on the file's group GUID. Both are inner joins, so a project with no groups, or a group
        ' with no files, adds no rows. Only the first join passes True, as the first join does in
        ' the other views here.
        returnValue.Append(SQLInnerJoin(p.TableName, p.Fn(VendorMediaImportProject.Fields.GUID), g.TableName, g.Fn(VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectGUID), True))
        returnValue.Append(SQLInnerJoin(g.TableName, g.Fn(VendorMediaImportProjectGroup.Fields.GUID), f.TableName, f.Fn(VendorMediaImportProjectFile.Fields.VendorMediaImportProjectGroupGUID)))

        Return returnValue.ToString
      End Get
    End Property


    ''' <summary>
    ''' Returns the alias, prefixed with the view name and a dot when includeViewName is True, e.g.
    ''' "&lt;view&gt;.FileGUID".
    ''' </summary>
    ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then Return ViewName & "." & whichField.ToString
        Return whichField.ToString
      End Get
    End Property


    ''' <summary>
    ''' Cache of the view's columns, built once by ViewFields.
    ''' </summary>
    Private m_DbFields As Utilities.DBFieldCollection
    ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        ' The first access builds the collection; every later access returns that same object.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
    ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
      Get
        ' Filling the cache through ViewFields lets a lookup come before any other use of the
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


  End Class 'VendorMediaImportProjectFileList
End Class ' Class

End Namespace
