' Builds the SQL select text and field metadata for the work order list view. The select text is
' the view's field list followed by a FROM clause of chained left outer joins. The joins start at
' the work order main table and reach category, active work center, work package,
' project-with-manager and resource manager. GetFields builds the field collection once, on first
' use, and caches it in a field that both name lookups share, so Fn and ViewFieldItem work without
' a prior call to ViewFields.
Imports Unique.Utilities
Imports Unique.Utilities.StringEnum
Imports Unique.Utilities.DBField
Imports System.Text
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema


Namespace Schema

Partial Public Class View
  Partial Public Class WorkOrderListView
    Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim MetaSchema As New MetaSchemaProperties
      MetaSchema.ActionClass.Add("WorkOrder")
      Return MetaSchema
    End Function
    
    Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get

        ' DAOSqlJoin is built on this same builder, and the returned text is read from it, so the
        ' joins land after FROM.
        Dim sOut As New StringBuilder(1500)
        sOut.Append(CreateSelectClause(ViewFields, databaseType))

        Dim QTable = New ViewSchema

        sOut.Append(FROM)

        Dim JP As New DAOSqlJoin(sOut)
        ' Left outer joins keep every work order row, with nulls where no matching category, work
        ' center or package exists.
        JP.AddLeftOuterJoin(QTable.WorkOrderMain.TableName, QTable.WorkOrderMain.Fn(WorkOrderMain.Fields.WorkOrderCategoryGUID), QTable.WorkOrderCategory.TableName, QTable.WorkOrderCategory.Fn(WorkOrderCategory.Fields.GUID))
        JP.AddLeftOuterJoin(QTable.WorkOrderMain.TableName, QTable.WorkOrderMain.Fn(WorkOrderMain.Fields.GUID), QTable.WorkOrderActiveWorkCenterView.ViewName, QTable.WorkOrderActiveWorkCenterView.Fn(WorkOrderActiveWorkCenter.Fields.OrderGUID), False)
        JP.AddLeftOuterJoin(QTable.WorkOrderMain.TableName, QTable.WorkOrderMain.Fn(WorkOrderMain.Fields.GUID), QTable.WorkPackage.TableName, QTable.WorkPackage.Fn(WorkPackage.Fields.OrderGUID), False)
        ' Because the package is itself outer-joined, orders without a package still appear, with
        ' null project columns.
        JP.AddLeftOuterJoin(QTable.WorkPackage.TableName, QTable.WorkPackage.Fn(WorkPackage.Fields.ProjectGUID), QTable.WorkProjectWithManagerRefView.ViewName, QTable.WorkProjectWithManagerRefView.Fn(WorkProject.Fields.GUID), False)
        ' This join keys on the project view's resolved manager GUID, so it needs the project join
        ' above it.
        JP.AddLeftOuterJoin(QTable.WorkProjectWithManagerRefView.ViewName, QTable.WorkProjectWithManagerRefView.FnAdditional(WorkProjectWithManagerRef.AdditionalFields.RMGuidResolved), QTable.ResourceManagerMain.TableName, QTable.ResourceManagerMain.Fn(ResourceManagerMain.Fields.GUID), False)
        Return sOut.ToString()
      End Get
    End Property

#Region "Field Properties"
    Public Const ViewNameShared As String = "WorkOrderListView"
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property
    Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        ' A field whose view name is Abc yields Abc, or WorkOrderListView.Abc when
        ' IncludeTableInName is True.
        Dim ret = ViewFieldItem(WhichField).NameInView
        If IncludeTableInName Then
          ret = ViewNameShared & "." & ret
        End If
        Return ret
      End Get
    End Property
    Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
      Get
        'in case its not initialized
        If IsNothing(m_DbFields) Then
          ' Reading ViewFields fills the cache here, so this lookup does not depend on call order.
          m_DbFields = ViewFields
        End If
        ' Lookup is by the enum member's name, so collection keys must match the Fields names
        ' exactly.
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

#End Region

  End Class

 End Class
End Namespace
