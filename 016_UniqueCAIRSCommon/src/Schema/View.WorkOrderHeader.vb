' Defines two database views over work-order tables as column lists that a shared view framework
' turns into SQL. WorkOrderHeader maps WorkOrderMain columns one-to-one onto aliases spelled like
' its Fields enum members, and ViewFieldItem finds a column by that alias in the collection
' reached through ViewFields. WorkOrderLastComponentActivityDate maps WorkOrderRelatedRecords
' columns with aggregate flags, so CreateViewSelectQueryText yields a SELECT, FROM and GROUP BY
' statement giving the latest activity date per order and record. In both classes the column
' collection is built once into m_DbFields and then reused by every later lookup.
Imports System.Text
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField.SchemaRelationshipFilter.RelationshipCriteria

Namespace Schema
    Partial Public Class View

        Partial Public Class WorkOrderHeader
            Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseView

#Region "Fields"
            ''' <summary>
            ''' Each member name serves as the column alias in GetFields and as the lookup key in
            ''' ViewFieldItem, so renaming a member renames the view column. The members are listed
            ''' in a different order from the Add calls in GetFields, which does no harm because
            ''' lookups go by name and not by position.
            ''' </summary>
            Enum Fields
                GUID
                WorkFlowGUID
                Order_Number
                Alternate_Order_Number
                Description
                Portal_Request
                Due_Date
                ''' <summary>
                ''' The alias comes from this member's spelling, so the view column is named
                ''' accountGUID even though the source column is taken through
                ''' WorkOrderMain.Fields.AccountGUID.
                ''' </summary>
                accountGUID
                organizationGUID
                SiteGUID
                SubscriberGUID
                IsTroubleTicket
                Order_Trouble_Misc_1
                Order_Trouble_Misc_2
                Order_Trouble_Misc_3
                Order_Trouble_Misc_4
                Order_Trouble_Misc_5
                Order_Trouble_Misc_6
                Order_Trouble_Misc_7
                Order_Trouble_Misc_8
                Order_Trouble_Misc_9
                Order_Trouble_Misc_10
                Order_Trouble_Misc_11
                Order_Trouble_Misc_12
                Order_Trouble_Misc_13
                Order_Trouble_Misc_14
                Order_Trouble_Misc_15
                Order_Trouble_Misc_16
                Order_Trouble_Misc_17
                Order_Trouble_Misc_18
                Order_Trouble_Misc_19
                Order_Trouble_Misc_20
                Order_Trouble_Misc_21
                Order_Trouble_Misc_22
                Order_Trouble_Misc_23
                Order_Trouble_Misc_24
                Order_Trouble_Misc_25
                Order_Trouble_Misc_26
                Order_Trouble_Misc_27
                Order_Trouble_Misc_28
                Order_Trouble_Misc_29
                Order_Trouble_Misc_30

            End Enum


#End Region
            ''' <summary>
            ''' Builds the column list. Each DBField pairs the WorkOrderMain table name and the
            ''' source column from tblMain.Fn with an alias from this class's Fields enum and the
            ''' .NET type the value is read as. It sets m_DbFields as well as returning it, so a
            ''' second call replaces the earlier collection and drops any changes made to it.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                Dim tblMain = New WorkOrderMain
                Dim tblSite = New Site
                Dim tblBuilding = New Building

                m_DbFields = New Unique.Utilities.DBFieldCollection()
                ' None of these entries carries an aggregate flag, unlike the grouped view further
                ' down; every column is a plain pass-through of a WorkOrderMain column.
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.GUID), WorkOrderHeader.Fields.GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.WorkFlowGUID), WorkOrderHeader.Fields.WorkFlowGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Number), WorkOrderHeader.Fields.Order_Number.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Alternate_Order_Number), WorkOrderHeader.Fields.Alternate_Order_Number.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Due_Date), WorkOrderHeader.Fields.Due_Date.ToString, GetType(DateTime)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Description), WorkOrderHeader.Fields.Description.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Portal_Request), WorkOrderHeader.Fields.Portal_Request.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.AccountGUID), WorkOrderHeader.Fields.accountGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.OrganizationGUID), WorkOrderHeader.Fields.organizationGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.SiteGUID), WorkOrderHeader.Fields.SiteGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.SubscriberGUID), WorkOrderHeader.Fields.SubscriberGUID.ToString, GetType(Guid)))
                ' The thirty Order_Trouble_Misc columns after this one are all typed String.
                ' Adding another one needs a matching member in both this class's Fields enum and
                ' WorkOrderMain.Fields, because each line names both.
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.IsTroubleTicket), WorkOrderHeader.Fields.IsTroubleTicket.ToString, GetType(Boolean)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_1), WorkOrderHeader.Fields.Order_Trouble_Misc_1.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_2), WorkOrderHeader.Fields.Order_Trouble_Misc_2.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_3), WorkOrderHeader.Fields.Order_Trouble_Misc_3.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_4), WorkOrderHeader.Fields.Order_Trouble_Misc_4.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_5), WorkOrderHeader.Fields.Order_Trouble_Misc_5.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_6), WorkOrderHeader.Fields.Order_Trouble_Misc_6.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_7), WorkOrderHeader.Fields.Order_Trouble_Misc_7.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_8), WorkOrderHeader.Fields.Order_Trouble_Misc_8.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_9), WorkOrderHeader.Fields.Order_Trouble_Misc_9.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_10), WorkOrderHeader.Fields.Order_Trouble_Misc_10.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_11), WorkOrderHeader.Fields.Order_Trouble_Misc_11.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_12), WorkOrderHeader.Fields.Order_Trouble_Misc_12.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_13), WorkOrderHeader.Fields.Order_Trouble_Misc_13.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_14), WorkOrderHeader.Fields.Order_Trouble_Misc_14.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_15), WorkOrderHeader.Fields.Order_Trouble_Misc_15.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_16), WorkOrderHeader.Fields.Order_Trouble_Misc_16.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_17), WorkOrderHeader.Fields.Order_Trouble_Misc_17.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_18), WorkOrderHeader.Fields.Order_Trouble_Misc_18.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_19), WorkOrderHeader.Fields.Order_Trouble_Misc_19.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_20), WorkOrderHeader.Fields.Order_Trouble_Misc_20.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_21), WorkOrderHeader.Fields.Order_Trouble_Misc_21.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_22), WorkOrderHeader.Fields.Order_Trouble_Misc_22.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_23), WorkOrderHeader.Fields.Order_Trouble_Misc_23.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_24), WorkOrderHeader.Fields.Order_Trouble_Misc_24.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_25), WorkOrderHeader.Fields.Order_Trouble_Misc_25.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_26), WorkOrderHeader.Fields.Order_Trouble_Misc_26.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_27), WorkOrderHeader.Fields.Order_Trouble_Misc_27.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_28), WorkOrderHeader.Fields.Order_Trouble_Misc_28.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_29), WorkOrderHeader.Fields.Order_Trouble_Misc_29.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(tblMain.TableName, tblMain.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_30), WorkOrderHeader.Fields.Order_Trouble_Misc_30.ToString, GetType(String)))


                Return m_DbFields
            End Function

            ''' <summary>
            ''' Column cache shared by GetFields and ViewFieldItem; it stays Nothing until one of
            ''' them fills it.
            ''' </summary>
            Private m_DbFields As Unique.Utilities.DBFieldCollection
            ''' <summary>
            ''' Returns the column whose alias equals the member's name. For example,
            ''' Fields.Due_Date looks up the key "Due_Date", which GetFields registered for the
            ''' column taken from WorkOrderMain.Fields.Due_Date.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As WorkOrderHeader.Fields) As Unique.Utilities.DBField
                Get
                    ' The cache is filled on first use through ViewFields, and every later call
                    ' reads the same collection.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' One property satisfies both IClsDataDefinition.TableOrViewName and
            ''' IClsDatabaseView.ViewName, so the data-definition layer and the view layer both
            ''' report the name held in ViewNameShared.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Describes a grouped view over WorkOrderRelatedRecords that reports, for each pair of
        ''' OrderGUID and RecordGUID, the largest ActivityDate under the name Last_Activity.
        ''' </summary>
        Public Class WorkOrderLastComponentActivityDate
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region "Fields"

            ''' <summary>
            ''' Member names become output column aliases through GetFields and Fn, so Last_Activity
            ''' is the name under which callers read the aggregated date.
            ''' </summary>
            Enum Fields
                OrderGUID
                RecordGUID
                Last_Activity

                Tailnumber
                SerialNumber
                LastActivityDate
                WorkOrderFailureReportMainGUID
                WorkOrderOpenDate
                WorkOrderSiteGUID
            End Enum

#End Region

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Creates a new MetaSchemaProperties on each call, tagged with the WorkOrder action
            ''' class, so a caller that changes the result does not affect later calls.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim strProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
                strProperties.ActionClass.Add("WorkOrder")
                Return strProperties
            End Function
            ''' <summary>
            ''' Cache for ViewFields; it stays Nothing until ViewFields is first read.
            ''' </summary>
            Private m_DbFields As Unique.Utilities.DBFieldCollection

            ''' <summary>
            ''' Builds the SQL in a fixed order: the select list from ViewFields, then FROM and the
            ''' WorkOrderRelatedRecords table name, then the GROUP BY clause from the same
            ''' ViewFields. Because both clauses come from one collection, the selected columns and
            ''' the grouped columns stay consistent. databaseType is passed unchanged to both
            ''' helpers.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim tblOrderRelated = New WorkOrderRelatedRecords
                    ' 1500 is only the starting capacity; StringBuilder grows past it if the query
                    ' text is longer.
                    Dim sb As New StringBuilder(1500)

                    sb.Append(CreateSelectClause(ViewFields, databaseType))
                    sb.Append(FROM)
                    ' No WHERE clause is appended, so every WorkOrderRelatedRecords row takes part
                    ' in the grouping.
                    sb.Append(tblOrderRelated.TableName)

                    ' Example: source rows (O1, R1, day 3) and (O1, R1, day 9) collapse into one
                    ' row with Last_Activity day 9. This happens because OrderGUID and RecordGUID
                    ' are Group columns and ActivityDate is reduced with MAX.
                    sb.Append(View.CreateGroupByClause(ViewFields, databaseType))

                    Return sb.ToString
                End Get
            End Property
            ''' <summary>
            ''' Returns the member's name, which is the same text GetFields uses as the alias, so
            ''' callers can name this view's columns without hard-coded strings.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As WorkOrderLastComponentActivityDate.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            ''' <summary>
            ''' Builds the collection on first access and caches it. Later reads, including both
            ''' reads inside CreateViewSelectQueryText, share that one instance, so changes made to
            ''' it by any caller are seen by all.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property
#Region "Grouping"

            ''' <summary>
            ''' Registers each column with an aggregate kind: Group for the two key GUIDs and MAX
            ''' for the activity date. The Group columns decide which rows merge into one result
            ''' row.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                Dim tblOrderRelated = New WorkOrderRelatedRecords

                m_DbFields = New Unique.Utilities.DBFieldCollection
                m_DbFields.Add(New Unique.Utilities.DBField(tblOrderRelated.TableName, tblOrderRelated.Fn(WorkOrderRelatedRecords.Fields.OrderGUID), WorkOrderLastComponentActivityDate.Fields.OrderGUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.Group))
                m_DbFields.Add(New Unique.Utilities.DBField(tblOrderRelated.TableName, tblOrderRelated.Fn(WorkOrderRelatedRecords.Fields.RecordGUID), WorkOrderLastComponentActivityDate.Fields.RecordGUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.Group))
                ' This is the only column given a different alias from its source: ActivityDate in
                ' the table becomes Last_Activity in the view. Its MAX flag is what makes it the
                ' latest date in each group.
                m_DbFields.Add(New Unique.Utilities.DBField(tblOrderRelated.TableName, tblOrderRelated.Fn(WorkOrderRelatedRecords.Fields.ActivityDate), WorkOrderLastComponentActivityDate.Fields.Last_Activity.ToString, GetType(DateTime), Nothing, DBField.SqlAggregateType.MAX))

                Return m_DbFields
            End Function

#End Region
        End Class
    End Class
End Namespace
