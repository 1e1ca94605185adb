' Defines schema descriptions for call-reporting database views: a portal call report, two
' per-call-type aggregate views (one over live call records, one over archived ones) and a
' detailed archive list view. Each class takes its view name from its own type name and builds its
' field collection lazily, caching it. Fields are looked up through the class's nested Fields
' enum, whose member names double as column names. The aggregate and archive list classes also
' build their view's SELECT text. They take column and table names from the call record and
' related table classes, so the generated SQL follows those classes rather than hard-coded column
' text. Each class that returns metadata properties tags them with the ActiveCalls action class.
Imports Unique.CairsEnumerations.EnumCAIRS_Common
Imports CAIRSA = Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema
    Partial Public Class View

        Partial Class PortalDynamicCallReport
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Member names are the column names of the view. ViewFieldItem looks fields up by the
            ''' member's ToString, so renaming a member changes which column it finds.
            ''' </summary>
            Public Enum Fields
                Name
                Tare_Weight
                GUID
                CustomerCodeGUID
                Customer_Code
                Subscriber
                SubscriberGUID
                OrgGUID
                Organization_Name
                SiteGUID
                Site
                Call_Date
                Extension
                Call_Type
                Country
                State
                City
                Called_Number
                Cost
                Duration
            End Enum

            ''' <summary>
            ''' The view name is the class's own type name, here "PortalDynamicCallReport", so
            ''' renaming the class renames the view it describes. It is computed once per type, not
            ''' per instance.
            ''' </summary>
            Public Shared ReadOnly ViewNameShared As String = GetType(PortalDynamicCallReport).Name
            ''' <summary>
            ''' Cache for the field collection. It stays Nothing until ViewFields or ViewFieldItem
            ''' is first read, and it is per instance, so each new object builds its own collection.
            ''' </summary>
            Private m_DbFields As Utilities.DBFieldCollection
            ''' <summary>
            ''' Serves both interface members from one cached collection, building it with GetFields
            ''' only on first access.
            ''' </summary>
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Going through ViewFields rather than building directly keeps a single build
                    ' path. After the first call this check is false and the cache is reused.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                    ' The key is the enum member's name, e.g. Fields.Call_Date looks up
                    ' "Call_Date", so the collection must hold a field registered under exactly
                    ' that name.
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Answers both the data definition's table-or-view name and the database view's name
            ''' with the shared type name.
            ''' </summary>
            ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Describes a view that summarises live call records per call type, with a call count and
        ''' summed cost and duration.
        ''' </summary>
        Public Class CallAggregateList
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' These names must match the aliases in the generated SELECT (Total_Calls,
            ''' Total_Duration, Total_Cost), because GetFields and ViewFieldItem address the columns
            ''' by the same strings.
            ''' </summary>
            Public Enum Fields
                Call_Type
                Total_Calls
                Total_Duration
                Total_Cost
            End Enum

            Public Shared ReadOnly ViewNameShared As String = GetType(CallAggregateList).Name
            Private m_DbFields As Utilities.DBFieldCollection

            ''' <summary>
            ''' A new properties object is built on every call, and the only setting made is the
            ''' ActiveCalls action class.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim props As New DBSchema.MetaSchemaProperties
                props.ActionClass.Add("ActiveCalls")
                Return props
            End Function
            ''' <summary>
            ''' The result has the shape SELECT type, COUNT(*) AS [Total_Calls], SUM(cost) AS
            ''' [Total_Cost], SUM(duration) AS [Total_Duration] FROM table GROUP BY type, with the
            ''' column and table names taken from CallRecord. Grouping on the same type column that
            ''' is selected is what lets the plain column sit next to the aggregates. One row comes
            ''' out per distinct call type, so an empty table yields no rows.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) _
            As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' A CallRecord instance supplies the table name and column names, so the query
                    ' follows that class's definitions.
                    Dim cr As New CallRecord
                    Dim CallRecordTable As String = cr.TableName
                    Dim CTc As String = cr.Fn(CallRecord.Fields.Call_Type, False)
                    Dim COc As String = cr.Fn(CallRecord.Fields.Cost, False)
                    Dim CDc As String = cr.Fn(CallRecord.Fields.Duration, False)
                    Dim CDtc As String = cr.Fn(CallRecord.Fields.Call_Date, False)
                    Dim sb As New System.Text.StringBuilder(1500)

                    sb.Append("SELECT ")
                    ' The trailing space after [Total_Duration] keeps that alias apart from the
                    ' FROM text appended next.
                    sb.Append(CTc & ", COUNT(*) AS [Total_Calls], SUM(" & COc & ") AS [Total_Cost], ")
                    sb.Append("SUM(" & CDc & ") AS [Total_Duration] ")
                    sb.Append(FROM & CallRecordTable)
                    sb.Append(GROUPBY & CTc)
                    Return sb.ToString
                End Get
            End Property
            ''' <summary>
            ''' Column names of this view are just the enum names, e.g. Fn(Fields.Total_Calls) gives
            ''' "Total_Calls", matching the alias in the SELECT.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Lazily built like the portal report's collection, and both interface members share
            ''' it.
            ''' </summary>
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Builds the four output columns in enum order, using the enum name for both name
            ''' arguments. Each gets the type the SQL produces: String for the call type, Int32 for
            ''' the count, Double for the summed duration and Decimal for the summed cost. It also
            ''' stores the collection in m_DbFields before returning it, so the assignment in
            ''' ViewFields stores the same reference again.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection

                Dim cr As New CallRecord

                m_DbFields = New Utilities.DBFieldCollection

                m_DbFields.Add(New Utilities.DBField("", Fields.Call_Type.ToString, Fields.Call_Type.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New Utilities.DBField("", Fields.Total_Calls.ToString, Fields.Total_Calls.ToString, GetType(Int32), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New Utilities.DBField("", Fields.Total_Duration.ToString, Fields.Total_Duration.ToString, GetType(Double), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New Utilities.DBField("", Fields.Total_Cost.ToString, Fields.Total_Cost.ToString, GetType(Decimal), Nothing, Nothing, Nothing, False, Nothing, Nothing))

                Return m_DbFields

            End Function
            ''' <summary>
            ''' The enum name is the key, so Fields.Total_Cost finds the column aliased
            ''' [Total_Cost].
            ''' </summary>
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        ''' <summary>
        ''' The same aggregate view as CallAggregateList, but read from the archived call record
        ''' table.
        ''' </summary>
        Public Class ArchiveAggregateList
            Implements IClsDatabaseView, IClsDataDefinition

            Public Enum Fields
                Call_Type
                Total_Calls
                Total_Duration
                Total_Cost
            End Enum

            Public Shared ReadOnly ViewNameShared As String = GetType(ArchiveAggregateList).Name
            Private m_DbFields As Utilities.DBFieldCollection

            ''' <summary>
            ''' Tags the archive view with the same ActiveCalls action class as the live aggregate.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim props As New DBSchema.MetaSchemaProperties
                props.ActionClass.Add("ActiveCalls")
                Return props
            End Function
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) _
            As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' Only the source table changes. Columns are still named through
                    ' CallRecord.Fields, so CallRecordArchive is asked for the same columns as the
                    ' live table.
                    Dim cr As New CallRecordArchive
                    Dim CallRecordTable As String = cr.TableName
                    Dim CTc As String = cr.Fn(CallRecord.Fields.Call_Type, False)
                    Dim COc As String = cr.Fn(CallRecord.Fields.Cost, False)
                    Dim CDc As String = cr.Fn(CallRecord.Fields.Duration, False)
                    Dim CDtc As String = cr.Fn(CallRecord.Fields.Call_Date, False)
                    Dim sb As New System.Text.StringBuilder(1500)

                    sb.Append("SELECT ")
                    sb.Append(CTc & ", COUNT(*) AS [Total_Calls], SUM(" & COc & ") AS [Total_Cost], ")
                    sb.Append("SUM(" & CDc & ") AS [Total_Duration] ")
                    sb.Append(FROM & CallRecordTable)
                    sb.Append(GROUPBY & CTc)
                    Return sb.ToString
                End Get
            End Property
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Same column set and types as the live aggregate, so both views expose matching
            ''' shapes.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection

                Dim cr As New CallRecordArchive

                m_DbFields = New Utilities.DBFieldCollection

                m_DbFields.Add(New Utilities.DBField("", Fields.Call_Type.ToString, Fields.Call_Type.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New Utilities.DBField("", Fields.Total_Calls.ToString, Fields.Total_Calls.ToString, GetType(Int32), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New Utilities.DBField("", Fields.Total_Duration.ToString, Fields.Total_Duration.ToString, GetType(Double), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New Utilities.DBField("", Fields.Total_Cost.ToString, Fields.Total_Cost.ToString, GetType(Decimal), Nothing, Nothing, Nothing, False, Nothing, Nothing))

                Return m_DbFields

            End Function
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        Partial Public Class CallRecordArchiveList
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Fn returns the member name unchanged, so these names are what callers use as column
            ''' names against this view.
            ''' </summary>
            Public Enum Fields

                Call_Date
                Call_Time
                Formatted_Extension
                Call_From_Telephone_Number
                Call_From_Account_Code_Verified_Flag

                ''' <summary>
                ''' Bracketed because From is a Visual Basic keyword. The brackets are not part of
                ''' the name, so Fn(Fields.[From]) returns "From".
                ''' </summary>
                [From]

                Call_To_Telephone_Number
                Dialled_Digits
                Call_Type
                Media_Class
                Call_Connected_Time_Of_Day
                Call_Disconnected_Time_Of_Day
                Speed
                Minutes
                Duration
                From_Location
                To_Location
                Auth_Code
                ISTN_Flag
                Pri_PRI_Zone
                TT_Pieces
                TT_Billed_Basis
                Cost
                CallDuration_Class
                AttendantFlag
                TimeZone
                Distance_Band
                Credits
                Attendant_Extension
                Attached_Call_Extension
                Transferred_To_From_Number
                Transferred_To_Type
                Account_Code_Supplemental_Data_1
                Account_Code_Supplemental_Data_2
                Account_Code_Supplemental_Data_3
                Call_From_DDD_Account_Code
                SubscriberTelephoneNum
                Extension_Last_Name
                Extension_First_Name
                Business_Name
                PaidMinutes
                Jurisdiction
                Department
                PeakOrOffPeak
                Building
                Room
                UnrestrictedMonth
                GUID
                BACGUID
                Account_Number
                Subscriber
                SubscriberGUID
                OrgGUID
                Organization
                SiteGUID
                Site
                Site_Code
                SwitchGUID
                Number
                Country
                State
                City
                Called_Number
                Switch
                Trunk
                Foreign_Currency
                Call_Duration
                Billed
                Date_Called
                Bill_To_Date
                ' The alias of the record count 018's CallRecordArchiveList selects (COUNT(...) AS [TotalCount]); not a view column.
                TotalCount
                ' Columns 018 CallRecordArchive and ArchivedCalls read.
                CallReasonGuid
                Attempts
                CallSeq
                ModeName
                DurationGeneratesAction

            End Enum

            ''' <summary>
            ''' The view name is "CallRecordArchiveList", taken from the type name.
            ''' </summary>
            Public Shared ReadOnly ViewNameShared As String = GetType(CallRecordArchiveList).Name

            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim props As New DBSchema.MetaSchemaProperties
                props.ActionClass.Add("ActiveCalls")
                Return props
            End Function
            ''' <summary>
            ''' Builds the SELECT in three parts. First comes a generic select clause over the
            ''' view's fields. Next come hand-written date and time expressions for Call_Date and
            ''' Call_Time. Last comes the archive table followed by left outer joins to its related
            ''' tables.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) _
            As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' Each instance below is used only to read a table name or column name for the
                    ' select and join clauses.
                    Dim cr As New CallRecordArchive
                    Dim ba As New BillingAccount
                    Dim baSub As New BillingAccountSubscriberAssoc
                    ' [sub] is bracketed because Sub is a Visual Basic keyword.
                    Dim [sub] As New SubscriberMain
                    Dim org As New OrgData
                    Dim sit As New Site
                    Dim sw As New [Switch]
                    Dim ac As New AuthorizationCode
                    Dim sb As New System.Text.StringBuilder(1500)
                    Dim viewFieldsAll As DBFieldCollection = Me.ViewFields
                    ' Holds the fields passed separately to CreateSelectClause: only Call_Date and
                    ' Call_Time, whose column expressions are written by hand below.
                    Dim viewFieldsList As New DBFieldCollection
                    Dim bh As New BilledHistory

                    Dim fld_CallDate As DBField = Me.ViewFieldItem(Fields.Call_Date)
                    Dim fld_CallTime As DBField = Me.ViewFieldItem(Fields.Call_Time)
                    Dim fld_AuthCode As DBField = Me.ViewFieldItem(Fields.Auth_Code)
                    Dim fld_Minutes As DBField = Me.ViewFieldItem(Fields.Minutes)


                    viewFieldsList.Add(fld_CallDate)
                    viewFieldsList.Add(fld_CallTime)
                    ' The generic clause is followed directly by a comma, so the date and time
                    ' expressions extend the same select list.
                    sb.Append(CreateSelectClause(viewFieldsAll, databaseType, viewFieldsList, Nothing, False, False, Nothing))


                    sb.Append(",")
                    ' Call_Date in the view is the date part of the record's Call_Date column,
                    ' aliased with the view field's NameInView.
                    sb.Append(CreateViewFieldDateOnly(cr.Fn(CallRecord.Fields.Call_Date, False), fld_CallDate.NameInView))
                    sb.Append(",")
                    ' Call_Time comes from the same Call_Date column, keeping only its time part,
                    ' so one stored timestamp yields both view columns.
                    sb.Append(CreateViewFieldTimeOnly(cr.Fn(CallRecord.Fields.Call_Date, False), fld_CallTime.NameInView))
                    sb.Append(FROM)
                    ' Left outer joins keep every archived call even when a related row is
                    ' missing; the joined columns are then null. Only this first join passes True
                    ' as its fifth argument, so the join order cannot be changed freely.
                    sb.Append(SQLLeftOuterJoin(cr.TableName, cr.Fn(CallRecord.Fields.SubscriberGUID, False), [sub].TableName, [sub].Fn(SubscriberMain.Fields.GUID, False), True, Nothing))
                    sb.Append(SQLLeftOuterJoin(cr.TableName, cr.Fn(CallRecord.Fields.BACGUID, False), ba.TableName, ba.Fn(BillingAccount.Fields.GUID, False), False, Nothing))
                    sb.Append(SQLLeftOuterJoin(cr.TableName, cr.Fn(CallRecord.Fields.SwitchGUID, False), sw.TableName, sw.Fn(Switch.Fields.GUID, False), False, Nothing))
                    sb.Append(SQLLeftOuterJoin(cr.TableName, cr.Fn(CallRecord.Fields.OrgGUID, False), org.TableName, org.Fn(OrgData.Fields.GUID, False), False, Nothing))
                    sb.Append(SQLLeftOuterJoin(cr.TableName, cr.Fn(CallRecord.Fields.SiteGUID, False), sit.TableName, sit.Fn(Site.Fields.GUID, False), False, Nothing))
                    ' Authorization codes are matched on the code value itself rather than on a
                    ' GUID, unlike the other joins.
                    sb.Append(SQLLeftOuterJoin(cr.TableName, cr.Fn(CallRecord.Fields.Auth_Code, False), ac.TableName, ac.Fn(AuthorizationCode.Fields.Authorization_Code, False), False, Nothing))
                    ' Billed history is joined through the call's BilledHistoryGUID, so calls with
                    ' no billed history still appear, with null billed columns.
                    sb.Append(SQLLeftOuterJoin(cr.TableName, cr.Fn(CallRecord.Fields.BilledHistoryGUID, False), bh.TableName, bh.Fn(BilledHistory.Fields.GUID, False), False, Nothing))

                    Return sb.ToString
                End Get
            End Property
            ''' <summary>
            ''' Returns the enum member name as the column name, e.g. Fields.Site_Code gives
            ''' "Site_Code". Unlike the record classes' Fn, it takes no second argument.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property


        End Class


    End Class


End Namespace
