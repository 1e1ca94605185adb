' Defines a view that extends the work order list view with each order's work center assignment,
' keeping only assignment rows whose Current_Status is zero. GetFields starts from the list view's
' data fields and appends the assignment's sent-to user GUID and status under the AdditionalFields
' names. CreateViewSelectQueryText writes only those appended columns explicitly and takes
' everything else through the list view's star column. It then inner joins the list view to the
' association table on the order GUID. DependentViews reports the list view so callers know this
' view reads from it.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.DBField.EnumDBType
Imports Unique.Meta.DBSchema
Imports System.Text

Namespace Schema

    Partial Public Class View

        Partial Public Class WorkOrderMainWorkCenter
            Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

            Public Sub New()
            End Sub

            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As New MetaSchemaProperties
                properties.ActionClass.Add("WorkOrder")
                Return properties
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim listView As New View.WorkOrderListView
                    Dim workCenterAssoc As New WorkOrderWorkCenterAssoc
                    Dim sql As New StringBuilder(1500)
                    sql.Append("SELECT ")
                    For Each field As DBField In ViewFields
                        ' Fields the list view already has come through its .* column, so only the
                        ' appended ones are written here. Each is followed by a comma because .*
                        ' always ends the list; with both extra fields the clause reads SELECT
                        ' <sent-to user>,<status>,<list view name>.*
                        If Not listView.DataFields.Contains(field.NameInView) Then
                            sql.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                            sql.Append(",")
                        End If
                    Next
                    sql.Append(listView.ViewName)
                    sql.Append(".*")
                    sql.Append(FROM)
                    sql.Append(ADOMod.SQLInnerJoin(listView.ViewName, listView.Fn(View.WorkOrderListView.Fields.GUID), workCenterAssoc.TableName, workCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID), True, Nothing, False))
                    sql.Append(WHERE)
                    ' CByte(0).ToString() writes "=0", so only association rows whose
                    ' Current_Status is zero join through.
                    sql.Append(workCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.Current_Status, True) & "=" & CByte(0).ToString())
                    Return sql.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Takes the column's NameInView from ViewFieldItem; with IncludeTableInName set, the
            ''' result becomes "WorkOrderMainWorkCenter." followed by that name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal WhichField As View.WorkOrderListView.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
                Get
                    Dim name As String = ViewFieldItem(WhichField).NameInView
                    If IncludeTableInName Then name = "WorkOrderMainWorkCenter." & name
                    Return name
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Private Function GetFields() As DBFieldCollection
                '64log5a, changes are temper with each other, on the same schema value.
                Dim listView As New WorkOrderListView
                m_DbFields = listView.DataFields
                Dim workCenterAssoc As New WorkOrderWorkCenterAssoc
                Dim field As DBField

                ' The association's columns get new view names here, so they are addressed through
                ' AdditionalFields rather than WorkOrderWorkCenterAssoc.Fields.
                field = workCenterAssoc(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID)
                field.NameInView = AdditionalFields.SentToWorkCenterUserGUID.ToString
                m_DbFields.Add(field)

                field = workCenterAssoc(WorkOrderWorkCenterAssoc.Fields.Current_Status)
                field.NameInView = AdditionalFields.Work_Center_Status.ToString
                m_DbFields.Add(field)

                Return m_DbFields
            End Function


            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.WorkOrderListView.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    ' Looks up by the list view's Fields member name; the two appended columns are
                    ' reached through AdditionalViewFieldItem by their AdditionalFields names
                    ' instead.
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
                Get
                    ' Returns the member name, which GetFields assigned as the NameInView of the
                    ' matching appended column.
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' This view's query selects from WorkOrderListView, so that view is reported as one it
            ''' depends on.
            ''' </summary>
            Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                Dim lst As New List(Of IClsDatabaseView)
                lst.Add(New View.WorkOrderListView)
                Return lst
            End Function
            ''' <summary>
            ''' Member names become view column names in GetFields, so renaming a member renames the
            ''' column in the view.
            ''' </summary>
            Public Enum AdditionalFields
                SentToWorkCenterUserGUID
                Work_Center_Status
            End Enum
        End Class

    End Class
End Namespace
