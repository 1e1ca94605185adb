' Defines several read-only portal views as nested partial classes of View, each turning a list of
' source fields into the SQL text that creates the view. Every view builds its field collection
' once in GetFields, caches it in the m_DbFields field through ViewFields, and reads single fields
' back through ViewFieldItem by enum name. CreateViewSelectQueryText then writes the select list
' from those cached fields and appends the source. The call views read from the CallRecordList
' view, the call-type view from PortalCallsByCallType, and the one-time charge views from the
' EquipmentServiceBilledOneTime table. Views that inherit BasePortalOrgAggregate call the
' inherited CreateFromClause and then inner-join BilledHistory on its GUID, which exposes billing
' account and bill date columns for filtering.
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports System.Text
Imports Unique.CoreBase.ClsBaseSchemaApp
Imports Unique.Meta.DBSchema

Namespace Schema
    Partial Public Class View

#Region "CallDetailView: View"

        ''' <summary>
        ''' OBSOLETE, USE <see cref="PortalCallDetailForManager"></see> in most cases
        ''' </summary>
        ''' <remarks>Replaced with <see cref="PortalCallDetailForManager"></see></remarks>
        <CoreBase.Attributes.SchemaClass("PortalCallDetail OBSOLETE", 1, IsView:=True)> _
        Partial Public Class PortalCallDetail
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Each member name becomes a column alias: GetFields registers every source field
            ''' under Fields.X.ToString, and ViewFieldItem and Fn use that same string, so renaming
            ''' a member renames the view column and breaks lookups that use the old name.
            ''' </summary>
            Public Enum Fields
                BilledHistoryGUID
                CalledDate
                CalledTime
                Number
                Called_Number
                Duration
                TotalCost
                Original_Called_Date
                State
                Country
                ' The billing period (the bill) of the call, by which 018 CallRecordList's manager portal filters.
                PUKBillingPeriodGUID
            End Enum

            ''' <summary>
            ''' generate view query text and assign view fields
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' Used only for its ViewName as the FROM source, because this view reads
                    ' straight from CallRecordList without any join.
                    Dim oCRL As New CallRecordList

                    Dim sSQL As New StringBuilder(1024)

                    ' These three fields are passed to CreateSelectClause as additional fields.
                    ' The same DBField instances supply PermName and NameInView below, so each
                    ' string expression keeps the alias the field would otherwise have had.
                    Dim p_DbAdditionalFields As New DBFieldCollection
                    ' ViewFieldItem fills m_DbFields through GetFields if it is still empty. That
                    ' step rewrites PermName to the CallRecordList column name, so PermName(True)
                    ' below names the view column, not a base table column.
                    Dim dbfCalledDate = Me.ViewFieldItem(PortalCallDetail.Fields.CalledDate)
                    p_DbAdditionalFields.Add(dbfCalledDate)
                    Dim dbfCalledTime = Me.ViewFieldItem(PortalCallDetail.Fields.CalledTime)
                    p_DbAdditionalFields.Add(dbfCalledTime)
                    Dim dbfDuration = Me.ViewFieldItem(PortalCallDetail.Fields.Duration)
                    p_DbAdditionalFields.Add(dbfDuration)

                    ' The select list comes first, and each expression appended after it is
                    ' preceded by its own comma. Reordering these Appends would produce invalid
                    ' SQL.
                    sSQL.Append(View.CreateSelectClause(ViewFields, databaseType, p_DbAdditionalFields))

                    'replace datetimes and duration with string versions, overriding viewfields definition
                    sSQL.Append(",")
                    ' CalledDate and CalledTime both come from CallRecordList date/time columns
                    ' (Call_Date and Call_Time) and are formatted by the same helper, with the
                    ' different numeric arguments passed through as given.
                    sSQL.Append(CreateViewFieldDateAsString(dbfCalledDate.PermName(True), dbfCalledDate.NameInView, 25, 7))
                    sSQL.Append(",")
                    sSQL.Append(CreateViewFieldDateAsString(dbfCalledTime.PermName(True), dbfCalledTime.NameInView, 19, 120, True, 12, 5))
                    sSQL.Append(",")
                    ' Duration is emitted as a string by the rounding helper under its own alias,
                    ' so consumers of the view receive text rather than a number for this column.
                    sSQL.Append(CreateViewFieldRoundedNumberAsString(dbfDuration.PermName(True), dbfDuration.NameInView, 2))

                    ' No join is added, so this view carries no billing account, subscriber or
                    ' bill date columns. Filtering by bill relies on BilledHistoryGUID or
                    ' PUKBillingPeriodGUID.
                    sSQL.Append(FROM)
                    sSQL.Append(oCRL.ViewName)

                    Return sSQL.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member name, optionally qualified with a literal prefix; for
            ''' example, Fn(Fields.Duration, True) gives "PortalCallDetail.Duration". The prefix is
            ''' hard-coded and is not read from ViewName.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PortalCallDetail." & whichField.ToString
                    End If
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Builds the field list from CallRecordList fields, each re-keyed under this view's
            ''' enum name; ViewFields calls it only while m_DbFields is Nothing.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim p_DbFields As New DBFieldCollection
                Dim oCRL As New CallRecordList


                ' Rewrites each CallRecordList field in place so that PermName equals its
                ' NameInView and TableName is the view name. SQL built from these fields then
                ' refers to the columns the CallRecordList view exposes, not to the columns of its
                ' source tables.
                For Each dbf As DBField In oCRL.ViewFields
                    dbf.PermName = dbf.NameInView
                    dbf.TableName = oCRL.ViewName
                Next
                ' Each Add stores a source field under a new key; for example, CallRecordList
                ' Extension becomes Number and Cost becomes TotalCost, so callers must use this
                ' view's names.
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Billed), Fields.BilledHistoryGUID.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Call_Date), Fields.CalledDate.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.State), Fields.State.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Country), Fields.Country.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Call_Time), Fields.CalledTime.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Extension), Fields.Number.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Called_Number), Fields.Called_Number.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Duration), Fields.Duration.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Cost), Fields.TotalCost.ToString)
                ' Built as a new DBField from the view name and the CallRecordList column name,
                ' typed Guid, so it is a separate object from the BilledHistoryGUID entry even
                ' though both come from billed-history data.
                p_DbFields.Add(New DBField(oCRL.ViewName, oCRL.Fn(CallRecordList.Fields.BilledHistoryGUID), Fields.PUKBillingPeriodGUID.ToString, GetType(Guid)))

                'only used for subscriber sql filter in RB
                p_DbFields.Add(New DBField(oCRL.ViewName, oCRL.Fn(CallRecordList.Fields.Call_Date), Fields.Original_Called_Date.ToString, GetType(System.DateTime)))

                Return p_DbFields
            End Function

            ''' <summary>
            ''' Lazily builds and caches the field collection. The first call runs GetFields, and
            ''' later calls return the same m_DbFields instance, so the field objects in it are
            ''' shared. It serves both the DataFields and ViewFields interface members.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property


            ''' <summary>
            ''' Returns one field by enum name. The fallback goes through ViewFields, so the first
            ''' lookup also builds the collection. The key is whichField.ToString, which matches the
            ''' keys GetFields uses.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then 'when schema is validated or unit tested m_DbFields will be set
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Implements both the TableOrViewName and ViewName interface members with the same
            ''' shared value.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class

#End Region

#Region "CallDetailForManagerView: View"

        ''' <summary>
        ''' PortalCallDetailForManager: returns call detail data from the view CallRecordList with additional filter fields
        ''' </summary>
        <CoreBase.Attributes.SchemaClass("PortalCallDetailForManager", 2, IsView:=True)> _
        Partial Public Class PortalCallDetailForManager
            Inherits BasePortalOrgAggregate
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            ''' <summary>
            ''' Has the same call columns as PortalCallDetail plus BillingAccountGUID,
            ''' SubscriberGUID and the bill from/to dates, but no PUKBillingPeriodGUID.
            ''' </summary>
            Public Enum Fields
                BilledHistoryGUID
                CalledDate
                CalledTime
                Number
                Called_Number
                Duration
                TotalCost
                Original_Called_Date
                State
                Country
                BillingAccountGUID
                SubscriberGUID
                Bill_From_Date
                Bill_To_Date
            End Enum
            ''' <summary>
            ''' Builds a new property object on each call and lists BillingAccount and Subscribers
            ''' as action classes; the same two names appear in every view here that has this
            ''' method.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim objProperties As New MetaSchemaProperties
                objProperties.ActionClass.Add("BillingAccount")
                objProperties.ActionClass.Add("Subscribers")
                Return objProperties
            End Function

            ''' <summary>
            ''' generate view query text and assign view fields
            ''' </summary>
            ''' <remarks>CallRecordList does prepaid calls join, don't join it again or will get extra rows </remarks>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' oBH and oCRL supply the table and column names for the join appended after
                    ' the FROM clause.
                    Dim oBH As New BilledHistory
                    Dim oCRL As New CallRecordList

                    Dim sSQL As New StringBuilder(1024)

                    Dim p_DbAdditionalFields As New DBFieldCollection
                    Dim dbfCalledDate = Me.ViewFieldItem(PortalCallDetailForManager.Fields.CalledDate)  'm_DbFields contains all fields when GetFields called
                    p_DbAdditionalFields.Add(dbfCalledDate)
                    Dim dbfCalledTime = Me.ViewFieldItem(PortalCallDetailForManager.Fields.CalledTime)
                    p_DbAdditionalFields.Add(dbfCalledTime)
                    Dim dbfDuration = Me.ViewFieldItem(PortalCallDetailForManager.Fields.Duration)
                    p_DbAdditionalFields.Add(dbfDuration)

                    ' The three additional fields go to CreateSelectClause, and their string
                    ' expressions are appended after the select list, matching PortalCallDetail.
                    sSQL.Append(View.CreateSelectClause(ViewFields, databaseType, p_DbAdditionalFields))

                    'replace datetimes and duration with string versions, overriding viewfields definition
                    sSQL.Append(",")
                    sSQL.Append(CreateViewFieldDateAsString(dbfCalledDate.PermName(True), dbfCalledDate.NameInView, 25, 7)) 'declare as DateTime, so no time included in rb field criteria
                    sSQL.Append(",")
                    sSQL.Append(CreateViewFieldDateAsString(dbfCalledTime.PermName(True), dbfCalledTime.NameInView, 19, 120, True, 12, 5))
                    sSQL.Append(",")
                    sSQL.Append(CreateViewFieldRoundedNumberAsString(dbfDuration.PermName(True), dbfDuration.NameInView, 2))


                    ' The FROM text comes from the inherited CreateFromClause, which writes into
                    ' the same builder. The BilledHistory join has to be appended after it and not
                    ' before.
                    CreateFromClause(sSQL)

                    ' Joins BilledHistory on GUID = CallRecordList.Billed. This gives each call
                    ' row the BillingAccountGUID and bill dates registered in GetFields. Calls
                    ' whose Billed value matches no BilledHistory row are excluded by the inner
                    ' join.
                    sSQL.Append(SQLInnerJoin(oBH.TableName, oBH.Fn(BilledHistory.Fields.GUID), oCRL.ViewName, oCRL.Fn(CallRecordList.Fields.Billed)))

                    Return sSQL.ToString
                End Get
            End Property
            ''' <summary>
            ''' Same naming rule as PortalCallDetail.Fn, but with the "PortalCallDetailForManager."
            ''' prefix.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PortalCallDetailForManager." & whichField.ToString
                    End If
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Uses the same CallRecordList mapping as PortalCallDetail, then adds filter columns
            ''' taken from BilledHistory and TCOSubscribers.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim p_DbFields As New DBFieldCollection
                Dim oBH As New BilledHistory
                Dim oTCOS As New TCOSubscribers
                Dim oCRL As New CallRecordList

                'do not join CallRecordList copies with CallRecord (prepaid) again as already done in CallRecordList
                For Each dbf As DBField In oCRL.ViewFields
                    dbf.PermName = dbf.NameInView 'because of Billed we must set PermName
                    dbf.TableName = oCRL.ViewName
                Next

                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Billed), Fields.BilledHistoryGUID.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Call_Date), Fields.CalledDate.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.State), Fields.State.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Country), Fields.Country.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Call_Time), Fields.CalledTime.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Extension), Fields.Number.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Called_Number), Fields.Called_Number.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Duration), Fields.Duration.ToString)
                p_DbFields.Add(oCRL.ViewFieldItem(CallRecordList.Fields.Cost), Fields.TotalCost.ToString)

                'fields added for RB filter
                p_DbFields.Add(oBH(BilledHistory.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
                p_DbFields.Add(oTCOS(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                p_DbFields.Add(oBH(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)
                p_DbFields.Add(oBH(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString)
                'only used for subscriber sql filter in RB
                p_DbFields.Add(New DBField(oCRL.ViewName, oCRL.Fn(CallRecordList.Fields.Call_Date), Fields.Original_Called_Date.ToString, GetType(System.DateTime)))

                Return p_DbFields
            End Function

            ''' <summary>
            ''' Same lazy cache as PortalCallDetail.ViewFields: built on first access and reused
            ''' afterwards.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property


            ''' <summary>
            ''' Looks up by the enum member name. Because the key is the name and not the position,
            ''' adding or reordering enum members does not shift lookups.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then 'when schema is validated or unit tested m_DbFields will be set
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the shared view name for both interface members.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

#End Region

#Region "PortalCallTypesForManager: View"
        ''' <summary>
        ''' PortalCallTypesForManager: returns call types data from the view PortalCallsByCallType with additional filter fields
        ''' </summary>
        <CoreBase.Attributes.SchemaClass("PortalCallTypesForManager", 2, IsView:=True)> _
        Partial Public Class PortalCallTypesForManager
            Inherits BasePortalOrgAggregate
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            ''' <summary>
            ''' Lists only the four filter columns added here. All other columns come from
            ''' PortalCallsByCallType.Fields, which is why Fn and ViewFieldItem take that enum and
            ''' FnAdditional takes this one.
            ''' </summary>
            Public Enum AdditionalFields
                BillingAccountGUID
                SubscriberGUID
                Bill_From_Date
                Bill_To_Date
            End Enum
            ''' <summary>
            ''' Same action classes as the other manager views: BillingAccount and Subscribers.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim objProperties As New MetaSchemaProperties
                objProperties.ActionClass.Add("BillingAccount")
                objProperties.ActionClass.Add("Subscribers")
                Return objProperties
            End Function

            ''' <summary>
            ''' generate view query text and assign view fields
            ''' </summary>
            ''' <remarks>PortalCallsByCallType does prepaid calls join, don't join it again or will get extra rows </remarks>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' Supplies the source view name for the select and the join; oBH supplies the
                    ' BilledHistory side.
                    Dim oPortalCallsByCallType As New PortalCallsByCallType
                    Dim oBH As New BilledHistory
                    Dim sSQL As New StringBuilder(1024)

                    ' The select list is built without additional fields but with the source view
                    ' name. It is followed by ", <source view>.* ", so every column of
                    ' PortalCallsByCallType is returned in addition to the listed fields.
                    sSQL.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, oPortalCallsByCallType.ViewName))
                    sSQL.Append(",")
                    sSQL.Append(oPortalCallsByCallType.ViewName)
                    sSQL.Append(".* ") 'AllFields

                    ' The inherited FROM clause is written first, then BilledHistory is joined on
                    ' GUID = PortalCallsByCallType.BilledHistoryGUID, which supplies the billing
                    ' account and bill date columns.
                    CreateFromClause(sSQL)
                    sSQL.Append(SQLInnerJoin(oBH.TableName, oBH.Fn(BilledHistory.Fields.GUID), oPortalCallsByCallType.ViewName, oPortalCallsByCallType.Fn(PortalCallsByCallType.Fields.BilledHistoryGUID)))

                    Return sSQL.ToString
                End Get
            End Property
            ''' <summary>
            ''' Takes the source view's enum but prefixes the name with
            ''' "PortalCallTypesForManager."; for example, a member named Cost with includeViewName
            ''' True gives "PortalCallTypesForManager.Cost".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As PortalCallsByCallType.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PortalCallTypesForManager." & whichField.ToString
                    End If
                    Return whichField.ToString
                End Get
            End Property
            ''' <summary>
            ''' Same naming rule for the four added filter columns.
            ''' </summary>
            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PortalCallTypesForManager." & whichField.ToString
                    End If
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Copies every PortalCallsByCallType field, keyed by its NameInView, then adds the
            ''' four filter fields.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim p_DbFields As New DBFieldCollection
                Dim oCallTypes As New PortalCallsByCallType
                Dim oBH As New BilledHistory
                Dim oTCOS As New TCOSubscribers

                ' Each source field is retargeted to the source view and keyed by NameInView.
                ' ViewFieldItem looks up by PortalCallsByCallType.Fields member name, so a lookup
                ' finds a field only where that member name equals the field's NameInView.
                For Each dbf As DBField In oCallTypes.ViewFields
                    dbf.PermName = dbf.NameInView 'because of Billed we must set PermName
                    dbf.TableName = oCallTypes.ViewName
                    p_DbFields.Add(dbf, dbf.NameInView)
                Next

                'fields added for RB filter
                p_DbFields.Add(oBH(BilledHistory.Fields.BillingAccountGUID), AdditionalFields.BillingAccountGUID.ToString)
                p_DbFields.Add(oTCOS(TCOSubscribers.Fields.SubscriberGUID), AdditionalFields.SubscriberGUID.ToString)
                p_DbFields.Add(oBH(BilledHistory.Fields.Bill_From_Date), AdditionalFields.Bill_From_Date.ToString)
                p_DbFields.Add(oBH(BilledHistory.Fields.Bill_To_Date), AdditionalFields.Bill_To_Date.ToString)

                Return p_DbFields
            End Function

            ''' <summary>
            ''' Lazy cache as in the other views; the first access runs GetFields, which also
            ''' rewrites the source view's field objects.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property


            ''' <summary>
            ''' Uses PortalCallsByCallType.Fields names as keys, so it does not reach the
            ''' AdditionalFields entries.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As PortalCallsByCallType.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then 'when schema is validated or unit tested m_DbFields will be set
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Shared view name for both interface members.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class
#End Region

#Region "One Time Charges"
        ''' <summary>
        ''' Summarizes the One-Time charges used in order to do sub-aggregate reporting. 
        ''' </summary>
        <CoreBase.Attributes.SchemaClass("PortalTCOOneTimeChargeSummary", 1, IsView:=True)> _
        Partial Public Class PortalTCOOneTimeChargeSummary
            Inherits BasePortalOrgAggregate
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Every member except TotalQuantity is a grouping column in GetFields; TotalQuantity
            ''' is the only aggregated value.
            ''' </summary>
            Public Enum Fields
                BilledHistoryGUID
                Item
                ItemCost
                TotalQuantity
                BillingAccountGUID
                SubscriberGUID
                Bill_From_Date
                Bill_To_Date
            End Enum

            ''' <summary>
            ''' Same BillingAccount and Subscribers action classes as the other portal aggregate
            ''' views.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim objProperties As New MetaSchemaProperties
                objProperties.ActionClass.Add("BillingAccount")
                objProperties.ActionClass.Add("Subscribers")
                Return objProperties
            End Function

            ''' <summary>
            ''' Builds select, inherited FROM, BilledHistory join and GROUP BY, in that order, all
            ''' from the same ViewFields collection.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim oEPSBilledOneTime As New EquipmentServiceBilledOneTime
                    Dim oBH As New BilledHistory
                    Dim sSQL As New StringBuilder(1024)
                    sSQL.Append(View.CreateSelectClause(ViewFields, databaseType))
                    CreateFromClause(sSQL)

                    ' Joins BilledHistory on GUID =
                    ' EquipmentServiceBilledOneTime.BilledHistoryGUID. One-time charges with no
                    ' matching billed-history row drop out of the summary.
                    sSQL.Append(SQLInnerJoin(oBH.TableName, oBH.Fn(BilledHistory.Fields.GUID), oEPSBilledOneTime.TableName, oEPSBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID)))

                    ' The GROUP BY clause comes from the same fields and their aggregate types.
                    ' With Quantity summed and the rest grouped, two rows with the same bill,
                    ' item, cost, account, subscriber and dates and quantities 2 and 3 become one
                    ' row with TotalQuantity 5.
                    sSQL.Append(View.CreateGroupByClause(ViewFields, databaseType))

                    Return sSQL.ToString
                End Get
            End Property
            ''' <summary>
            ''' Returns the alias, prefixed with "PortalTCOOneTimeChargeSummary." when
            ''' includeViewName is True.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PortalTCOOneTimeChargeSummary." & whichField.ToString
                    End If
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Registers one-time charge fields with an aggregate type each, which the select and
            ''' GROUP BY clauses read.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim p_DbFields As New DBFieldCollection
                Dim oBH As New BilledHistory
                Dim oBA As New BillingAccount
                Dim oTCOS As New TCOSubscribers
                Dim odesc As New EquipmentServiceBilledOneTime

                ' Retargets each EquipmentServiceBilledOneTime field so that PermName equals
                ' NameInView and TableName is that table's name, before the fields are re-keyed
                ' below.
                For Each dbf As DBField In odesc.DBFields
                    dbf.PermName = dbf.NameInView
                    dbf.TableName = odesc.TableName
                Next

                p_DbFields.Add(odesc.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString, DBField.SqlAggregateType.GroupBy)
                p_DbFields.Add(odesc.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Type), Fields.Item.ToString, DBField.SqlAggregateType.GroupBy)
                ' The charge field is grouped, not summed, so the same item billed at two
                ' different costs gives two summary rows.
                p_DbFields.Add(odesc.DbFieldCharge, Fields.ItemCost.ToString, DBField.SqlAggregateType.GroupBy)
                ' The only Sum field; its alias TotalQuantity holds the total quantity of each
                ' group.
                p_DbFields.Add(odesc.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Quantity), Fields.TotalQuantity.ToString, DBField.SqlAggregateType.Sum)
                p_DbFields.Add(oBH(BilledHistory.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, DBField.SqlAggregateType.GroupBy)
                p_DbFields.Add(oTCOS(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, DBField.SqlAggregateType.GroupBy)
                p_DbFields.Add(oBH(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString, DBField.SqlAggregateType.GroupBy)
                p_DbFields.Add(oBH(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString, DBField.SqlAggregateType.GroupBy)

                Return p_DbFields
            End Function

            ''' <summary>
            ''' Lazy cache shared by the select and GROUP BY builders, so both see the same
            ''' aggregate settings.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property


            ''' <summary>
            ''' Looks up a field by this class's enum name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then 'when schema is validated or unit tested m_DbFields will be set
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Shared view name for both interface members.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class

        <CoreBase.Attributes.SchemaClass("PortalTCOOneTimeChargeDetail", 1, IsView:=True)> _
        Partial Public Class PortalTCOOneTimeChargeDetail
            Inherits BasePortalOrgAggregate
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Detail counterpart of the summary, adding description, number/circuit, building and
            ''' order number columns; it has no quantity column.
            ''' </summary>
            Public Enum Fields
                BilledHistoryGUID
                Item
                Description
                NumberCircuit
                Building
                ItemCost
                OrderNumber
                BillingAccountGUID
                SubscriberGUID
                Bill_From_Date
                Bill_To_Date
            End Enum

            ''' <summary>
            ''' Same action classes as the summary view.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim objProperties As New MetaSchemaProperties
                objProperties.ActionClass.Add("BillingAccount")
                objProperties.ActionClass.Add("Subscribers")
                Return objProperties
            End Function

            ''' <summary>
            ''' Same select, FROM and BilledHistory join as the summary but with no GROUP BY, so
            ''' each joined one-time charge row stays a separate row.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim oEPSBilledOneTime As New EquipmentServiceBilledOneTime
                    Dim oBH As New BilledHistory
                    Dim sSQL As New StringBuilder(1024)

                    sSQL.Append(View.CreateSelectClause(ViewFields, databaseType))
                    CreateFromClause(sSQL)
                    sSQL.Append(SQLInnerJoin(oBH.TableName, oBH.Fn(BilledHistory.Fields.GUID), oEPSBilledOneTime.TableName, oEPSBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID)))

                    Return sSQL.ToString
                End Get
            End Property
            ''' <summary>
            ''' Returns the alias, prefixed with "PortalTCOOneTimeChargeDetail." when
            ''' includeViewName is True.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PortalTCOOneTimeChargeDetail." & whichField.ToString
                    End If
                    Return whichField.ToString
                End Get
            End Property


            ''' <summary>
            ''' Maps one-time charge fields to detail aliases; no aggregate type is passed, unlike
            ''' the summary.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim p_DbFields As New DBFieldCollection
                Dim oBH As New BilledHistory
                Dim oBA As New BillingAccount
                Dim oTCOS As New TCOSubscribers
                Dim odesc As New EquipmentServiceBilledOneTime

                ' Same retargeting of EquipmentServiceBilledOneTime fields as in the summary view.
                For Each dbf As DBField In odesc.DBFields
                    dbf.PermName = dbf.NameInView
                    dbf.TableName = odesc.TableName
                Next

                ' Item, Description, NumberCircuit, Building and OrderNumber are renamed from the
                ' source columns Equipment_or_Service_Type, Equipment_or_Service_Name,
                ' Item_Number_or_Name, Building_Name and Order_or_Trouble_Number.
                p_DbFields.Add(odesc.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString)
                p_DbFields.Add(odesc.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Type), Fields.Item.ToString)
                p_DbFields.Add(odesc.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Name), Fields.Description.ToString)
                p_DbFields.Add(odesc.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Item_Number_or_Name), Fields.NumberCircuit.ToString)
                p_DbFields.Add(odesc.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Building_Name), Fields.Building.ToString)
                ' ItemCost comes from the DbFieldCharge property and not from a Fields member, the
                ' same as in the summary.
                p_DbFields.Add(odesc.DbFieldCharge, Fields.ItemCost.ToString)
                p_DbFields.Add(odesc.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Order_or_Trouble_Number), Fields.OrderNumber.ToString)
                ' The filter fields keep their BilledHistory and TCOSubscribers table names, so
                ' they depend on the joins in the FROM text.
                p_DbFields.Add(oBH(BilledHistory.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
                p_DbFields.Add(oTCOS(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                p_DbFields.Add(oBH(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)
                p_DbFields.Add(oBH(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString)

                Return p_DbFields
            End Function

            ''' <summary>
            ''' Lazy cache, built once by GetFields.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property


            ''' <summary>
            ''' Looks up a field by enum name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then 'when schema is validated or unit tested m_DbFields will be set
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Shared view name for both interface members.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class

        ''' <summary>
        ''' returns the detail of one time charges.
        ''' </summary>
        <CoreBase.Attributes.SchemaClass("PortalOneTimeChargeDetail", 1, IsView:=True)> _
        Partial Public Class PortalOneTimeChargeDetail
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Same action classes as the other one-time charge views.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim objProperties As New MetaSchemaProperties
                objProperties.ActionClass.Add("BillingAccount")
                objProperties.ActionClass.Add("Subscribers")
                Return objProperties
            End Function
            ''' <summary>
            ''' Unlike the TCO views, this class does not inherit BasePortalOrgAggregate. It writes
            ''' a plain FROM on the EquipmentServiceBilledOneTime table with no BilledHistory join
            ''' and no GROUP BY.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim oEPSBilledOneTime As New EquipmentServiceBilledOneTime
                    Dim sSQL As New StringBuilder(1024)

                    sSQL.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sSQL.Append(FROM)
                    sSQL.Append(oEPSBilledOneTime.TableName)
                    Return sSQL.ToString
                End Get
            End Property

        End Class
#End Region

    End Class

End Namespace
