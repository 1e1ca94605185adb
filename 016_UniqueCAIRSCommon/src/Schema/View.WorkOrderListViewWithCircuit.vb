' Describes several database views to the data layer: each class reports a view name, a cached
' collection of column definitions and, in two cases, the SELECT text that builds the view.
' TollTicketsActiveAndReminder left-joins main toll tickets to their single and conference detail
' rows and keeps status 0 tickets, deriving a Requestor column from whichever detail row exists.
' SwitchSyncLogLastRan keeps, per SyncProjectGUID, only the sync log row carrying the latest
' Date_Time. Field collections are built on first read and kept in a per-instance field that the
' query text reuses. IUpdateCalls declares the column-name accessors shared by updatable
' definitions.
Imports Microsoft.SqlServer.Server
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

    Partial Public Class View

        Partial Public Class WorkOrderListViewWithCircuit
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition, IClsDependentViews

            ''' <summary>
            ''' Column names of the work order view with circuit data; keep spelling and order
            ''' aligned with the view's columns wherever these names are turned into text.
            ''' </summary>
            Public Enum Fields
                GUID
                Order_Number
                Alternate_Order_Number
                Open_Date
                Due_Date
                Circuit_Name
                Work_Order_Category
                Close_Date
                Total_Hours_Open
                Total_Hours_Past_Due
                WorkFlowGUID
                Work_Center_Name
                Created_by_User_GUID
                Current_Status
                SiteGUID
                SwitchGUID
                BuildingGUID
                OrganizationGUID
                SubscriberGUID
                AccountGUID
                Contact_Name
                Contact_Phone
                SentToUserGUID
                WorkCenterGUID 'Need both translated id, guid id, work center teams
                IsTroubleTicket
                Work_Flow_Name
                User_Name
                Site
                Switch_Name
                Building_Name
                Organization_Name
                Subscriber_Last_Name
                Subscriber_First_Name
                Account_Number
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
                Circuit_Misc_1
                Circuit_Misc_2
                Circuit_Misc_3
                Circuit_Misc_4
                Circuit_Misc_5
                Circuit_Misc_6
                Circuit_Misc_7
                Circuit_Misc_8
                Circuit_Misc_9
                Circuit_Misc_10
                Circuit_Misc_11
                Circuit_Misc_12
                Circuit_Misc_13
                Circuit_Misc_14
                Circuit_Misc_15
                Circuit_Misc_16
                Circuit_Misc_17
                Circuit_Misc_18
                Circuit_Misc_19
                Circuit_Misc_20
            End Enum

            ''' <summary>
            ''' Returns the same name as TableOrViewName, so both interfaces identify the view
            ''' identically.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Built once by GetFields and cached in m_DbFields; later reads return that same
            ''' collection instance, so changes a caller makes to it are seen by every later reader.
            ''' </summary>
            Public ReadOnly Property DataFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property TableOrViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Each call builds a new one-item list holding a fresh WorkOrderListViewExpanded, so
            ''' callers never share the list or the view object.
            ''' </summary>
            Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                Dim views As New List(Of IClsDatabaseView)
                views.Add(New WorkOrderListViewExpanded)
                Return views
            End Function

        End Class

        ''' <summary>
        ''' Active toll tickets joined to their single or conference detail so reminder and schedule
        ''' times appear beside the main ticket columns.
        ''' </summary>
        Public Class TollTicketsActiveAndReminder
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Member names are the view's column aliases (DataFields adds them via ToString), so
            ''' Closing_Date_time keeps its lowercase t in the view even though its source column
            ''' comes from TollTicketMain.Fields.Closing_Date_Time.
            ''' </summary>
            Public Enum Fields
                GUID
                IDNumber
                Opening_Operator_Number
                Opening_Date_Time
                Closing_Operator_Number
                Closing_Date_time
                Ticket_Type
                Ticket_Status
                Toll_Ticket_Comments
                Requestor
                Reminder_Date_Time
                Scheduled_Date_Time
            End Enum


            ''' <summary>
            ''' Shared by ViewFields and DataFields; ViewFields fills it only when empty, while
            ''' DataFields replaces it on every read.
            ''' </summary>
            Private m_DbFields As DBFieldCollection

            ''' <summary>
            ''' Private here, so outside code reaches the name only through ViewName or
            ''' TableOrViewName.
            ''' </summary>
            Private Const ViewNameShared As String = "TollTicketsActiveAndReminders"


            ''' <summary>
            ''' Returns a fresh MetaSchemaProperties each call listing two action classes,
            ''' Organization then TollTicketMain.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                '2021-03-17 Added these tables as the org folders were not creating properly.
                Dim metaProps = New MetaSchemaProperties
                metaProps.ActionClass.Add("Organization")

                '2021-06-16 Added the Ticket Main. A client's tickets would not appear when adding a new ticket from an org, even though it was using the global folders.
                metaProps.ActionClass.Add("TollTicketMain")
                Return metaProps

            End Function

            ''' <summary>
            ''' Groups one instance of each source table definition so the field list, the joins and
            ''' the Requestor expression all draw table and column names from the same objects.
            ''' </summary>
            Private Class ViewSchema
                Public TollTicketMain As New TollTicketMain
                Public SingleDetail As TollTicketDetail = New TollTicketDetail
                Public ConferenceDetail As ConferenceCallTicketDetail = New ConferenceCallTicketDetail
            End Class

            ''' <summary>
            ''' Appends the select list from ViewFields, then FROM, two left outer joins from
            ''' TollTicketMain, then the status filter; this order yields a valid SELECT, so WHERE
            ''' must stay after the joins.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sch As New ViewSchema
                    Dim xSQL As New Text.StringBuilder(1024) 'this long of a query needs a large starting capacity
                    xSQL.Append(CreateSelectClause(ViewFields, databaseType))
                    xSQL.Append(FROM)
                    ' The join helper is given the same builder, so the joins land right after
                    ' FROM and before the WHERE appended below.
                    Dim selectJoins As New DAOSqlJoin(xSQL)
                    selectJoins.AddLeftOuterJoin(sch.TollTicketMain.TableName, sch.TollTicketMain.Fn(TollTicketMain.Fields.GUID), sch.SingleDetail.TableName, sch.SingleDetail.Fn(TollTicketDetail.Fields.TTMainGUID))
                    selectJoins.AddLeftOuterJoin(sch.TollTicketMain.TableName, sch.TollTicketMain.Fn(TollTicketMain.Fields.GUID), sch.ConferenceDetail.TableName, sch.ConferenceDetail.Fn(ConferenceCallTicketDetail.Fields.TTMainGUID), False)
                    xSQL.Append(WHERE)
                    ' Only tickets whose Ticket_Status is the byte 0 are kept; because both joins
                    ' are left outer, a ticket with no detail row still appears, with nulls in the
                    ' detail-sourced columns.
                    xSQL.Append(SQLExpr(sch.TollTicketMain.Fn(TollTicketMain.Fields.Ticket_Status), "=", CByte(0), GetType(Byte)))
                    Return xSQL.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member name, e.g. Fn(Fields.Requestor) gives "Requestor", which is
            ''' the alias DataFields assigns to that column.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' On first use delegates to DataFields, which itself stores the collection in
            ''' m_DbFields; afterwards returns the cached collection until DataFields is read again
            ''' and replaces it.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = DataFields
                    End If
                    Return m_DbFields
                End Get
            End Property


            Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get

            End Property

            ''' <summary>
            ''' Rebuilds the collection on every read and overwrites m_DbFields, so the instance
            ''' ViewFields previously returned is no longer the cached one after this runs.
            ''' </summary>
            Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
                Get
                    Dim sch As New ViewSchema
                    m_DbFields = New DBFieldCollection()
                    m_DbFields.Add(sch.TollTicketMain(TollTicketMain.Fields.GUID), Fields.GUID.ToString)
                    m_DbFields.Add(sch.TollTicketMain(TollTicketMain.Fields.IDNumber), Fields.IDNumber.ToString)
                    m_DbFields.Add(sch.TollTicketMain(TollTicketMain.Fields.Opening_Operator_Number), Fields.Opening_Operator_Number.ToString)
                    m_DbFields.Add(sch.TollTicketMain(TollTicketMain.Fields.Opening_Date_Time), Fields.Opening_Date_Time.ToString)

                    m_DbFields.Add(sch.TollTicketMain(TollTicketMain.Fields.Closing_Operator_Number), Fields.Closing_Operator_Number.ToString)
                    m_DbFields.Add(sch.TollTicketMain(TollTicketMain.Fields.Closing_Date_Time), Fields.Closing_Date_time.ToString)
                    m_DbFields.Add(sch.TollTicketMain(TollTicketMain.Fields.Ticket_Type), Fields.Ticket_Type.ToString)

                    m_DbFields.Add(sch.TollTicketMain(TollTicketMain.Fields.Ticket_Status), Fields.Ticket_Status.ToString)
                    ' Requestor has no source table (empty table name) because its text is a
                    ' computed CASE expression rather than a plain column.
                    m_DbFields.Add(New DBField(String.Empty, BuildRequestorFieldQueryText(sch), Fields.Requestor.ToString, GetType(String)))

                    m_DbFields.Add(sch.ConferenceDetail(ConferenceCallTicketDetail.Fields.Reminder_Date_Time), Fields.Reminder_Date_Time.ToString)
                    m_DbFields.Add(sch.ConferenceDetail(ConferenceCallTicketDetail.Fields.Scheduled_Date_Time), Fields.Scheduled_Date_Time.ToString)

                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Picks the requestor from whichever detail exists: if no conference detail matched,
            ''' its GUID is null and the single detail's Calling_Party is used, otherwise the
            ''' conference Requestor; a ticket with only a TollTicketDetail row therefore shows its
            ''' Calling_Party.
            ''' </summary>
            Private Function BuildRequestorFieldQueryText(sch As ViewSchema) As String
                ' Every column is table-qualified so the expression stays unambiguous across the
                ' three joined tables.
                Return "CASE WHEN " & sch.ConferenceDetail.Fn(ConferenceCallTicketDetail.Fields.GUID, True) & " IS NULL" & " THEN " & sch.SingleDetail.Fn(TollTicketDetail.Fields.Calling_Party, True) & " ELSE " & sch.ConferenceDetail.Fn(ConferenceCallTicketDetail.Fields.Requestor, True) & " END"

            End Function

            Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        ''' <summary>
        ''' View over SwitchSyncLog limited to the most recent log row for each sync project.
        ''' </summary>
        Public Class SwitchSyncLogLastRan
            Implements IClsDatabaseView, IClsDataDefinition

            Private m_dbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SwitchSyncLogLastRan"

            ''' <summary>
            ''' Returns a fresh MetaSchemaProperties naming a single action class, Switch.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                '2021-03-17 Added these tables as the org folders were not creating properly.
                Dim metaProps = New MetaSchemaProperties
                metaProps.ActionClass.Add("Switch")


                Return metaProps
            End Function


            ''' <summary>
            ''' Builds the select list by hand as table.column pairs from ViewFields, then
            ''' inner-joins SwitchSyncLog to a derived table of MAX(Date_Time) per SyncProjectGUID;
            ''' with rows for project P at 10:00 and 11:00 only the 11:00 row survives, and two rows
            ''' tied on the latest time both survive.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim status As New SwitchSyncLog
                    Dim fld As DBFieldCollection = ViewFields
                    Dim xSql As New Text.StringBuilder()
                    xSql.Append("SELECT ")
                    ' Commas go between entries only, so the three fields give "SELECT
                    ' SwitchSyncLog.GUID,SwitchSyncLog.SyncProjectGUID,SwitchSyncLog.SyncStatus".
                    For i As Integer = 0 To fld.Count - 1
                        xSql.Append(fld(i).TableName & "." & fld(i).PermName)
                        If (i < fld.Count - 1) Then
                            xSql.Append(",")
                        End If
                    Next


                    xSql.Append(FROM & status.TableName & INNERJOIN)
                    ' The aggregate is aliased DateCompleted so the WHERE clause can compare
                    ' against a.DateCompleted.
                    xSql.Append("(SELECT " & status.Fn(SwitchSyncLog.Fields.SyncProjectGUID) & ",MAX(" & status.Fn(SwitchSyncLog.Fields.Date_Time) & ") AS DateCompleted")
                    xSql.Append(FROM & status.TableName & GROUPBY & status.Fn(SwitchSyncLog.Fields.SyncProjectGUID) & ") AS a  ON ")
                    ' The outer column is table-qualified because the derived table a exposes a
                    ' column of the same name.
                    xSql.Append(status.Fn(SwitchSyncLog.Fields.SyncProjectGUID, True) & " = a." & status.Fn(SwitchSyncLog.Fields.SyncProjectGUID))
                    xSql.Append(WHERE & status.Fn(SwitchSyncLog.Fields.Date_Time, True) & EQUAL)
                    xSql.Append("a.DateCompleted")

                    Return xSql.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDatabaseView.ViewFields
                Get
                    If Me.m_dbFields Is Nothing Then
                        Me.m_dbFields = GetFields()
                    End If
                    Return Me.m_dbFields
                End Get
            End Property

            ''' <summary>
            ''' Stores the new collection in m_dbFields as well as returning it; each of the three
            ''' columns uses the same text for column name and alias, all from the SwitchSyncLog
            ''' table.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Me.m_dbFields = New DBFieldCollection


                m_dbFields.Add(New DBField("SwitchSyncLog", SwitchSyncLog.Fields.GUID.ToString(), SwitchSyncLog.Fields.GUID.ToString(), GetType(Guid)))
                m_dbFields.Add(New DBField("SwitchSyncLog", SwitchSyncLog.Fields.SyncProjectGUID.ToString(), SwitchSyncLog.Fields.SyncProjectGUID.ToString(), GetType(Guid)))
                m_dbFields.Add(New DBField("SwitchSyncLog", SwitchSyncLog.Fields.SyncStatus.ToString(), SwitchSyncLog.Fields.SyncStatus.ToString(), GetType(Byte)))


                Return m_dbFields
            End Function
            Public ReadOnly Property ViewName As String Implements IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Delegates to ViewFields so both interfaces share one cached collection.
            ''' </summary>
            Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
                Get
                    Return Me.ViewFields
                End Get
            End Property

            Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Contract for definitions that expose the column names used by update calls; the BAC,
        ''' site and customer code columns each come with a Has flag, while number, organization and
        ''' subscriber columns have none.
        ''' </summary>
        Public Interface IUpdateCalls
            Inherits IClsDataDefinition

            ''' <summary>
            ''' Passing True for includeTableName is expected to yield a table-qualified name,
            ''' matching the Fn(..., True) calls used in the queries above.
            ''' </summary>
            ReadOnly Property FnNumber(Optional includeTableName As Boolean = False) As String
            ReadOnly Property HasBACGuid() As Boolean
            ReadOnly Property FnBACGuid(Optional includeTableName As Boolean = False) As String
            ReadOnly Property FnOrganizationGUID(Optional includeTableName As Boolean = False) As String
            ReadOnly Property HasSiteGuid() As Boolean
            ReadOnly Property FnSiteGUID(Optional includeTableName As Boolean = False) As String
            ReadOnly Property FnSubscriberGUID(Optional includeTableName As Boolean = False) As String
            ReadOnly Property HasCustomerCodeGUID() As Boolean
            Function FnCustomerCodeGUID(Optional includeTableName As Boolean = False) As String
        End Interface


    End Class

End Namespace
