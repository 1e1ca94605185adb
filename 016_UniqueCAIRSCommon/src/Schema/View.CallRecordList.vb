' Defines three database views as schema classes: building emergency-response locations with their
' site, call types with their type of service, and call records with subscriber, billing,
' organisation, site, switch, billing history, service and charge data. Each view reports its
' columns through ViewFields and its name through ViewName, and tags itself with an action class
' string in GetMetaProperties. CreateViewSelectQueryText turns the column collection into a select
' clause through CreateSelectClause, then appends FROM and the joins. The select clause and the
' joins must name the same tables. In the first two views the column collection is built on first
' use and cached in m_DbFields.
Option Explicit On
Option Strict On
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField.SqlAggregateType

Imports DBKeyGUID = Unique.CoreBase.Root.ClsDBKeyGUID
Imports System.Text

Imports Unique.Utilities
Imports Unique.CoreBase

Namespace Schema
Partial Public Class View
    Partial Public Class BuildingEmergencyResponseLocationList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Each member's name is used as a column alias, because Fn returns the member name and
        ''' GetFields passes it as the alias, so renaming a member renames the view column.
        ''' </summary>
        Enum Fields
            GUID
            Site
            Building_Name
            Emergency_Location_Extension
            Floor
            Room
            SiteGUID
            SubscriberMainGUID
        End Enum

        ''' <summary>
        ''' Builds a new properties object on every call and tags it with the single action class
        ''' "Building".
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim returnObject As New Meta.DBSchema.MetaSchemaProperties
            returnObject.ActionClass.Add("Building")
            Return returnObject
        End Function
        ''' <summary>
        ''' Takes columns from three table aliases of one QuerySchema: Building, Site and ERL. The
        ''' source columns Emergency_Location_Floor and Emergency_Location_Room are exposed under
        ''' the shorter aliases Floor and Room.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim qs As New QuerySchema
            Dim retFields As New DBFieldCollection
            With retFields
                ' The view's GUID is the building's GUID, not the location row's. Because of the
                ' left outer join below, a building with three location rows gives three rows with
                ' the same GUID.
                .Add(qs.Building(Building.Fields.GUID), Fn(Fields.GUID))
                .Add(qs.Site(Site.Fields.Site), Fn(Fields.Site))
                .Add(qs.Building(Building.Fields.Building_Name), Fn(Fields.Building_Name))
                .Add(qs.ERL(BuildingEmergencyResponseLocation.Fields.Emergency_Location_Extension), Fn(Fields.Emergency_Location_Extension))
                .Add(qs.ERL(BuildingEmergencyResponseLocation.Fields.Emergency_Location_Floor), Fn(Fields.Floor))
                .Add(qs.ERL(BuildingEmergencyResponseLocation.Fields.Emergency_Location_Room), Fn(Fields.Room))
                ' SiteGUID is read from the building table, which is the same column the inner
                ' join to Site matches on.
                .AddWithoutRelationship(qs.Building(Building.Fields.SiteGUID), Fn(Fields.SiteGUID))
            End With

            Return retFields
        End Function

        ''' <summary>
        ''' The select clause, FROM and both joins all go into one StringBuilder. DAOSqlJoin is
        ''' built around that builder, so its join text follows FROM in the order of the calls.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim qs As New QuerySchema
                Dim mSql As New System.Text.StringBuilder(1024)
                mSql.Append(CreateSelectClause(ViewFields, databaseType))
                mSql.Append(FROM)
                Dim joinClass As New Root.DAOCore.DAOSqlJoin(mSql)
                ' Because this is an inner join, a building whose SiteGUID matches no site row
                ' drops out of the view entirely.
                joinClass.AddInnerJoin(qs.Building.TableName, qs.Building.Fn(Building.Fields.SiteGUID), qs.Site.TableName, qs.Site.Fn(Site.Fields.GUID),
                                        True)
                ' This is a left outer join, so a building with no emergency-response location
                ' still appears once, with null Extension, Floor and Room.
                joinClass.AddLeftOuterJoin(qs.Building.TableName, qs.Building.Fn(Building.Fields.GUID), qs.ERL.TableName, qs.ERL.Fn(BuildingEmergencyResponseLocation.Fields.BuildingGUID))
                Return mSql.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare enum name, or with includeViewName set, the view name, a dot and the
        ''' enum name, for use where the column must be qualified by the view.
        ''' </summary>
        ReadOnly Property Fn(ByVal whichField As BuildingEmergencyResponseLocationList.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat(View.BuildingEmergencyResponseLocationList.ViewNameShared, ".", whichField.ToString)
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Holds the lazily built column collection for this instance. It stays Nothing until
        ''' ViewFields or ViewFieldItem first runs.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection
        ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Fills the cache through ViewFields if needed, then looks the column up by the enum
        ''' member's name. This works because GetFields used those names as aliases.
        ''' </summary>
        ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Serves both the IClsDataDefinition and IClsDatabaseView names from the shared view name,
        ''' so both interfaces always report the same name.
        ''' </summary>
        ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property



    End Class

    Partial Public Class CallTypeTypeOfService
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' These member names are the view's column aliases, and each is passed as ToString to the
        ''' DBField constructor in GetFields.
        ''' </summary>
        Enum Fields
            Call_Type
            TypeOfServiceGUID
            Description
            Mission_Funded
            Type_Of_Service_ID
            Type_Of_Service_Name
        End Enum
        ''' <summary>
        ''' Tags the view with the action class "ActiveCalls", the same tag CallRecordList uses.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim returnObject As New Meta.DBSchema.MetaSchemaProperties
            returnObject.ActionClass.Add("ActiveCalls")
            Return returnObject
        End Function
        ''' <summary>
        ''' Builds the join by concatenating table-qualified column names (Fn with True) instead of
        ''' going through a join helper. The left outer join keeps every call type, even when its
        ''' TypeOfServiceGUID matches no type-of-service row.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim tos As New TypeOfService
                Dim call_types As New UCE_CallTypes
                Dim strSQL As New System.Text.StringBuilder(1500)
                strSQL.Append(CreateSelectClause(ViewFields, databaseType))
                ' The ON clause compares the call type's TypeOfServiceGUID with the
                ' type-of-service GUID. A call type with a null or unmatched TypeOfServiceGUID
                ' yields nulls in every type-of-service column.
                strSQL.Append(" from " & call_types.TableName & _
                " left outer join " & tos.TableName & " on " &
                call_types.Fn(UCE_CallTypes.Fields.TypeOfServiceGUID, True) & " = " &
                    tos.Fn(TypeOfService.Fields.GUID, True))
                Return strSQL.ToString
            End Get
        End Property
        ''' <summary>
        ''' Unlike the building view, this writes straight into m_DbFields and also returns it, so
        ''' the assignment in ViewFields stores the same object again. Each DBField gets the source
        ''' table, the source column, the enum alias and the .NET type its values are read as.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim tos As New TypeOfService
            Dim call_types As New UCE_CallTypes
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(call_types.TableName, call_types.Fn(UCE_CallTypes.Fields.Call_Type), _
                Fields.Call_Type.ToString, GetType(String)))
            ' The view's TypeOfServiceGUID is taken from the type-of-service table's own GUID, not
            ' from the call type's foreign key. It is therefore null whenever the join found no
            ' match.
            m_DbFields.Add(New DBField(tos.TableName, tos.Fn(TypeOfService.Fields.GUID), _
                Fields.TypeOfServiceGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(tos.TableName, tos.Fn(TypeOfService.Fields.Description), _
                Fields.Description.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tos.TableName, tos.Fn(TypeOfService.Fields.Mission_Funded), _
                Fields.Mission_Funded.ToString, GetType(Boolean)))
            ' Type_Of_Service_ID is declared as String, so consumers must not expect a numeric
            ' value here.
            m_DbFields.Add(New DBField(tos.TableName, tos.Fn(TypeOfService.Fields.Type_of_Service_ID), _
                Fields.Type_Of_Service_ID.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tos.TableName, tos.Fn(TypeOfService.Fields.Type_of_Service_Name), _
                Fields.Type_Of_Service_Name.ToString, GetType(String)))
            Return m_DbFields

        End Function

        ''' <summary>
        ''' Caches the columns after the first ViewFields call. It is per instance, so each New
        ''' CallTypeTypeOfService builds its collection again.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection
        ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

    Partial Public Class CallRecordList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' The member names are the column aliases returned by Fn. They also serve as the keys
        ''' other code uses to read columns from this view.
        ''' </summary>
        Enum Fields
            AgencyGUID
            bac
            CallerGUID
            CallRecordOriginalGUID
            FollowupTo
            Call_Type
            MostRecentGUID
            bac_GPWide
            Call_Recount
            SeqNumber
            Report_Version
            SubscriberGUID
            System_Locator
            Date_Time_Reported
            Result
            Priority
            Emergency_Category
            Entry_Type
            Incident_Number
            Escalation_Status
            Type_Of_Service
            [Operator]
            Operator_GUID
            lce
            Response_Outcomes
            person2_name
            Result_Comments
            Response_Type
            Resp_Plan_Cancel
            level_of_service
            Caller_Name
            Caller_Phone
            CallDeleted
            Client
            DateTimeCreated
            GUID
            NACallNumber
            Reference_ID
            SwitchGUID
            Location
            Administrative_Area
            Site_Name
            Affected_Subscribers
            SiteGUID
            LocationOnly
            FK_RemedyData
            OrgGUID
            BuildingGUID
            Building_Name
            Official_Building_Name
            Emergency_Location_Extension
            Floor
            Classification
            Latitude
            Longitude
            Call_Type_of_Service
            BACGUID
            ALIHouse_Number_Prefix
            ALIHouse_Number
            ALIStreet_Pre_Directional
            ALIStreet_Name
            ALIStreet_Post_Directional
            SwitchName
            Event_has_MC_Associated
            AllFields
            MusterStationGUID
            OwningOrgGUID
            EmergencyServiceGUID
            FullyAuthOfficer
            FullyAuthPhone
            ResultAgencyGUID
            CallAssistant
            Phone_Number
            Lat_Long
            Contact_Number
            BilledHistoryGUID
            Caller_Name_ANI
            BilledAt
            Caller_Records_Website_User
            Building_Number
            ' Columns of the call report that GetFields (PortalCallReport.vb) builds; names as in Unique.DTO.View.CallRecordList.
            Account_Number
            Subscriber
            Organization
            Org_Code
            Site
            Site_Code
            Call_Date
            Call_Time
            Extension
            Commercial_Number
            Auth_Code
            Country
            State
            City
            Called_Number
            Switch
            Trunk
            Cost
            Mission_Funded_Cost
            Foreign_Currency
            Duration
            Call_Duration
            Minutes
            Billed
            VendorMediaImportProjectGUID
            VendorMediaImportPrjFileGUID
            VendorMediaImportPrjGroupGUID
            Year_Month
            IsBilled
            Date_Called
            Bill_To_Date
            Organization_Path
            Is_Priced
            ' Columns the bill exports of 018 (BillExecution/BillExportManager/TabDelimitedCallRecordExport) read.
            CallChargeBilled
            CallTotalFee
            BillableAccount
            CallBilledDate
            CallDeviceTimeInSeconds
            DispatchTime
            ResponseTime
            CallDeviceId
            TripFrom
            TripTo
            MissionCode
            WorkOrderNumber
            VehicleLog
            NetAccountPlanCost
            NetAccountSurcharge
            ' Columns 018 CallRecordList and BillingAccount (bill total summary) read.
            LocalTotalCost
            CalculatedCost
            OrgCharge
            CostTypeID
            StateProvinceCode
            FunctionalityGUID
            Charges
            EquipmentServiceBilledRecurringBilled_BillingAccount_GUID
            EquipmentServiceBilledRecurring_BillingAccount_GUID
            EquipmentServicesRecurringCalledIn_BillingAccount_GUID
            CallReasonGuid
            ' Columns 018 ActiveCalls reads: the call's start and end, its charge (and mission-funded part),
            ' its chargeable duration in seconds and the call record's GUID.
            StartTime
            EndTime
            ChargeAmount
            MissionFundedChargeAmount
            ChargeableDuration
            CallRecordGUID
        End Enum
        ''' <summary>
        ''' Builds a new properties object tagged "ActiveCalls" on every call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim returnObject As New Meta.DBSchema.MetaSchemaProperties
            returnObject.ActionClass.Add("ActiveCalls")
            Return returnObject
        End Function
        ''' <summary>
        ''' Starts from the call record table and adds only left outer joins, so every call record
        ''' appears even when its subscriber, billing account, switch, organisation, site or billing
        ''' history is missing. Missing matches give nulls in those columns.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim callRecordTable As New CallRecord
                Dim billingAccountTable As New BillingAccount
                Dim bas As New BillingAccountSubscriberAssoc
                Dim subscriber As New SubscriberMain
                Dim org As New OrgData
                Dim siteTable As New Site
                Dim switchTable As New Switch
                Dim billedHistoryTable As New BilledHistory
                Dim call_charge As New BilledAssignmentCallChargeDetail
                Dim tos As New TypeOfService
                Dim call_types As New UCE_CallTypes


                Dim strSQL As New System.Text.StringBuilder(1500)

                ' Reads the column collection once and reuses it for the select clause, so the
                ' clause lists exactly the columns ViewFields reports.
                Dim FieldList As DBFieldCollection = Me.ViewFields
                strSQL.Append(CreateSelectClause(FieldList, databaseType))
                strSQL.Append(FROM)
                ' The first join passes True as its last argument, the second passes False, and
                ' the rest use the default. The joins therefore must keep this order.
                strSQL.Append(SQLLeftOuterJoin(callRecordTable.TableName, callRecordTable.Fn(CallRecord.Fields.SubscriberGUID), subscriber.TableName, subscriber.Fn(SubscriberMain.Fields.GUID), True))

                strSQL.Append(SQLLeftOuterJoin(callRecordTable.TableName, callRecordTable.Fn(CallRecord.Fields.BACGUID), billingAccountTable.TableName, billingAccountTable.Fn(BillingAccount.Fields.GUID), False))

                strSQL.Append(SQLLeftOuterJoin(callRecordTable.TableName, callRecordTable.Fn(CallRecord.Fields.SwitchGUID), switchTable.TableName, switchTable.Fn(Switch.Fields.GUID)))
                strSQL.Append(SQLLeftOuterJoin(callRecordTable.TableName, callRecordTable.Fn(CallRecord.Fields.OrgGUID), org.TableName, org.Fn(OrgData.Fields.GUID)))
                strSQL.Append(SQLLeftOuterJoin(callRecordTable.TableName, callRecordTable.Fn(CallRecord.Fields.SiteGUID), siteTable.TableName, siteTable.Fn(Site.Fields.GUID)))
                strSQL.Append(SQLLeftOuterJoin(callRecordTable.TableName, callRecordTable.Fn(CallRecord.Fields.BilledHistoryGUID), billedHistoryTable.TableName, billedHistoryTable.Fn(BilledHistory.Fields.GUID)))
                ' Call types are joined on the call record's Call_Type column. This join must come
                ' before the type-of-service join, because SQL lets an ON clause refer only to
                ' tables already named to its left.
                strSQL.Append(SQLLeftOuterJoin(callRecordTable.TableName, callRecordTable.Fn(CallRecord.Fields.Call_Type), call_types.TableName, call_types.Fn(UCE_CallTypes.Fields.Call_Type)))
                ' Type of service is reached in two hops, call record to call type to type of
                ' service. A call whose type has no service link still appears, with nulls in the
                ' service columns.
                strSQL.Append(SQLLeftOuterJoin(call_types.TableName, call_types.Fn(UCE_CallTypes.Fields.TypeOfServiceGUID), tos.TableName, tos.Fn(TypeOfService.Fields.GUID)))
                ' Charge details are joined on their CallRecordGUID. A call with two charge detail
                ' rows therefore appears twice, and one with none appears once with null charge
                ' columns.
                strSQL.Append(SQLLeftOuterJoin(callRecordTable.TableName, callRecordTable.Fn(CallRecord.Fields.GUID), call_charge.TableName, call_charge.Fn(BilledAssignmentCallChargeDetail.Fields.CallRecordGUID)))

                Return strSQL.ToString
            End Get
        End Property

        ''' <summary>
        ''' Gives either the bare column alias or the alias qualified by the call record view name,
        ''' for example the view name followed by ".Call_Type".
        ''' </summary>
        ReadOnly Property Fn(ByVal whichField As CallRecordList.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat(View.CallRecordList.ViewNameShared, ".", whichField.ToString)
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
    End Class

End Class
End Namespace
