' Defines the SQL text and the column lists of call-record views. CallRecordLastCall builds a
' grouped SELECT that finds, for each directory number with at least one device row, the latest
' date of a call whose extension equals that number. It also describes the view's two columns.
' CallRecordList lists its columns as DBField entries, many of them SQL expressions from private
' helpers that split a call's cost between mission-funded and other charges, cut a datetime into
' day and time, and format durations. In each view class, ViewFields builds the list on first use
' and keeps it in m_DbFields, and ViewFieldItem looks up one column by its Fields enum name.
Imports Unique.CAIRS.Common.Schema.Constant
Imports Unique.CAIRS.Common.Schema.Table
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
    Partial Public Class View
        Partial Public Class CallRecordLastCall
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Builds a new metadata object on each call, tagged with the single action class
            ''' ActiveCalls, so a change made to one returned object is not seen by the next caller.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim schema As New MetaSchemaProperties
                schema.ActionClass.Add("ActiveCalls")
                Return schema
            End Function

            ''' <summary>
            ''' Assembles the view text from the table schema objects; databaseType is not read, so
            ''' every database type gets the same text. The result has one row per directory number,
            ''' carrying the latest matching call date.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim schCallRecord As New Table.CallRecord
                    Dim schDirectoryLine As New Table.DirectoryLine
                    Dim schNumberPlanListing As New Table.NumberPlanListing
                    Dim schCiscoDirectory As New Table.CiscoDirectory
                    Dim schAS5300Phone As New Table.AS5300Phone

                    Dim SB As New Text.StringBuilder(1500)

                    ' MAX over the joined call dates picks the latest call; a number with no call
                    ' record of that extension has only NULL dates and gets a NULL Last_Call. The
                    ' alias is the Fields enum name, the same text GetFields gives this column.
                    SB.Append(String.Format("SELECT DISTINCT {0}, MAX({1}) As {2}",
                                            schNumberPlanListing.Fn(Table.NumberPlanListing.Fields.Directory_Number, True),
                                            schCallRecord.Fn(Table.CallRecord.Fields.Call_Date, True),
                                            View.CallRecordLastCall.Fields.Last_Call.ToString))
                    SB.Append(FROM)

                    ' DAOSqlJoin is handed the builder itself, and the WHERE and GROUP BY text are
                    ' appended only after all four join calls, so the joins sit between FROM and
                    ' WHERE.
                    Dim join As New DAOSqlJoin(SB)
                    'Get all associated number planlistings for a directory line
                    join.AddLeftOuterJoin(schNumberPlanListing.TableName, schNumberPlanListing.Fn(Table.NumberPlanListing.Fields.GUID), schDirectoryLine.TableName, schDirectoryLine.Fn(Table.DirectoryLine.Fields.NumberPlanListingGUID), True, Nothing, False)
                    ' Each device table joins on its own listing GUID column, so a listing with
                    ' several device rows yields several joined rows; MAX and GROUP BY fold them
                    ' back to one row per number.
                    join.AddLeftOuterJoin(schNumberPlanListing.TableName, schNumberPlanListing.Fn(Table.NumberPlanListing.Fields.GUID), schCiscoDirectory.TableName, schCiscoDirectory.Fn(Table.CiscoDirectory.Fields.NumberPlanListingGuid), False, Nothing, False)
                    'Pbx to get directory
                    join.AddLeftOuterJoin(schNumberPlanListing.TableName, schNumberPlanListing.Fn(Table.NumberPlanListing.Fields.GUID), schAS5300Phone.TableName, schAS5300Phone.Fn(Table.AS5300Phone.Fields.NumberPlanListingGuid), False, Nothing, False)
                    ' Calls are matched by text: a call record belongs to a number when its
                    ' Extension equals the listing's Directory_Number. As an outer join, a listing
                    ' with no such call keeps its row with NULL call columns.
                    join.AddLeftOuterJoin(schNumberPlanListing.TableName, schNumberPlanListing.Fn(Table.NumberPlanListing.Fields.Directory_Number), schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Extension), False, Nothing, False)

                    ' Keeps only rows where at least one of the three device tables matched; the
                    ' tests are ORed, so one device row of any kind is enough, and a listing with
                    ' no device row is dropped even when calls match its number.
                    SB.Append(String.Format(" WHERE {0} is not null
                            OR {1} is not null
                            OR {2} is not null ",
                                                schDirectoryLine.Fn(Table.DirectoryLine.Fields.GUID, True),
                                                schCiscoDirectory.Fn(Table.CiscoDirectory.Fields.GUID, True),
                                                schAS5300Phone.Fn(Table.AS5300Phone.Fields.GUID, True)))
                    ' Grouping on the number alone also merges several listings that share one
                    ' directory number into a single row with one Last_Call.
                    SB.Append(String.Format(" Group By {0}", schNumberPlanListing.Fn(Table.NumberPlanListing.Fields.Directory_Number, True)))
                    Return SB.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Returns this view's column name, prefixed with the fixed text CallRecordLastCall and
            ''' a dot when includeViewName is True; Last_Call with True gives
            ''' CallRecordLastCall.Last_Call, with False just Last_Call.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As CallRecordLastCall.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "CallRecordLastCall." & whichField.ToString
                    Else : Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The member names are both the SQL column aliases and the keys ViewFieldItem looks
            ''' up, so renaming a member renames the view column too.
            ''' </summary>
            Public Enum Fields

                Directory_Number
                Last_Call
            End Enum

            ''' <summary>
            ''' Builds a new collection, stores it in m_DbFields and returns that same object, so
            ''' ViewFields assigning the result back changes nothing. Last_Call is described by the
            ''' call record's Call_Date column, typed DateTime to match the MAX in the SELECT.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                Dim schema As New Table.CallRecord
                Dim schNumberPlanListing As New Table.NumberPlanListing
                m_DbFields = New Unique.Utilities.DBFieldCollection
                m_DbFields.Add(New DBField(schNumberPlanListing.TableName, schNumberPlanListing.Fn(Table.NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schema.TableName, schema.Fn(Table.CallRecord.Fields.Call_Date), Fields.Last_Call.ToString, GetType(DateTime)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Builds the field list only on the first call per instance; later calls return the
            ''' same collection object, so any change a caller makes to it is seen by every later
            ''' user of this instance.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Fills m_DbFields through ViewFields when it is still empty, then looks the column up
            ''' by the enum member's name, which is the same string GetFields gave that DBField.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Both interfaces' name members map to this one property, which returns
            ''' ViewNameShared, so every instance reports the same name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class


        Partial Public Class PortalCallReport
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Same metadata as CallRecordLastCall gives: a fresh object whose single action class
            ''' is ActiveCalls.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim schema As New MetaSchemaProperties
                schema.ActionClass.Add("ActiveCalls")
                Return schema
            End Function

        End Class


        Partial Public Class CallRecordList
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Builds the full column list of the call record view; each DBField pairs a source
            ''' table and column, or an SQL expression, with the Fields name it is exposed under and
            ''' its .NET type. Several names reuse one column or expression, for example BACGUID, or
            ''' the Cost expression behind CallTotalFee, LocalTotalCost, Charges and ChargeAmount,
            ''' so those columns always hold equal values.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                Dim schCallRecord As New Table.CallRecord
                Dim schBAC As New Table.BillingAccount
                Dim schSubscriber As New Table.SubscriberMain
                Dim schOrg As New Table.OrgData
                Dim schSite As New Table.Site
                Dim schSwitch As New Table.Switch
                Dim schBilledHistory As New Table.BilledHistory
                ' The type-of-service, billing account and charge detail schemas only name columns
                ' inside the cost CASE expressions, so the view's FROM clause needs those tables
                ' joined under the same names.
                Dim schTofS As New Table.TypeOfService
                Dim schDetailHistory As New Table.BilledAssignmentCallChargeDetail

                m_DbFields = New Unique.Utilities.DBFieldCollection
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.BACGUID), Fields.BACGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schBAC.TableName, schBAC.Fn(Table.BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, GetType(String)))

                ' The subscriber name is a computed expression with no source table; like every
                ' computed column below, it has IncludeTableNameWhenBuildingTextForDbView cleared,
                ' while plain column fields keep their default setting.
                Dim subscriberField As New DBField(String.Empty, GetSubFirstLastFieldDef(schSubscriber), Fields.Subscriber.ToString, GetType(String))
                subscriberField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(subscriberField)

                m_DbFields.Add(New DBField(schSubscriber.TableName, schSubscriber.Fn(Table.SubscriberMain.Fields.GUID), Fields.SubscriberGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.OrgGUID), Fields.OrgGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schOrg.TableName, schOrg.Fn(Table.OrgData.Fields.Organization_Name), Fields.Organization.ToString, GetType(String)))
                ' This Add overload takes the OrgData schema's own DBField for Code plus a new
                ' name, so its type comes from that schema rather than being given here.
                m_DbFields.Add(schOrg(Table.OrgData.Fields.Code), Fields.Org_Code.ToString)
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schSite.TableName, schSite.Fn(Table.Site.Fields.Site), Fields.Site.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schSite.TableName, schSite.Fn(Table.Site.Fields.Site_Code), Fields.Site_Code.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))

                ' Call_Date and Call_Time both derive from the one Call_Date column:
                ' GetDateFieldDef keeps the day at midnight and GetTimeFieldDef keeps the time of
                ' day.
                Dim callDateField As New DBField(schCallRecord.TableName, GetDateFieldDef(schCallRecord.Fn(Table.CallRecord.Fields.Call_Date)), Fields.Call_Date.ToString, GetType(DateTime))
                callDateField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(callDateField)

                Dim callTimeField As New DBField(schCallRecord.TableName, GetTimeFieldDef(schCallRecord.Fn(Table.CallRecord.Fields.Call_Date)), Fields.Call_Time.ToString, GetType(DateTime))
                callTimeField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(callTimeField)

                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Extension), Fields.Extension.ToString, GetType(String)))
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.Commercial_Number), Fields.Commercial_Number.ToString)
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Call_Type), Fields.Call_Type.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Auth_Code), Fields.Auth_Code.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Country), Fields.Country.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.State), Fields.State.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.City), Fields.City.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Called_Number), Fields.Called_Number.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schSwitch.TableName, schSwitch.Fn(Table.Switch.Fields.Switch_Name), Fields.Switch.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Trunk), Fields.Trunk.ToString, GetType(String)))

                ' Cost and Mission_Funded_Cost come from the paired CASE helpers; for an unbilled
                ' call one of them is the record's Cost and the other is 0.
                Dim costField As New DBField(schCallRecord.TableName, GetNonMissionFundedFieldDef(schTofS, schCallRecord, schBAC, schDetailHistory), Fields.Cost.ToString, GetType(Decimal))
                costField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(costField)

                Dim missionFundedCostField As New DBField(String.Empty, GetMissionFundedFieldDef(schTofS, schCallRecord, schBAC, schDetailHistory), Fields.Mission_Funded_Cost.ToString, GetType(Decimal))
                missionFundedCostField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(missionFundedCostField)

                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Foreign_Currency), Fields.Foreign_Currency.ToString, GetType(Decimal)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Duration), Fields.Duration.ToString, GetType(Double)))
                ' These Add calls use the call record schema's own DBFields, so the column types
                ' follow that schema.
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.Call_Duration), Fields.Call_Duration.ToString)
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.Minutes), Fields.Minutes.ToString)
                ' Billed carries the bill GUID itself rather than a flag; BilledHistoryGUID and
                ' BillableAccount below expose the same column.
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.BilledHistoryGUID), Fields.Billed.ToString, GetType(Guid)))
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.VendorMediaImportProjectGUID), Fields.VendorMediaImportProjectGUID.ToString)
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.VendorMediaImportPrjFileGUID), Fields.VendorMediaImportPrjFileGUID.ToString)
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.VendorMediaImportPrjGroupGUID), Fields.VendorMediaImportPrjGroupGUID.ToString)
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.Year_Month), Fields.Year_Month.ToString)
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.IsBilled), Fields.IsBilled.ToString)
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.Date_Called), Fields.Date_Called.ToString)
                m_DbFields.Add(schBilledHistory(Table.BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString)
                m_DbFields.Add(schTofS(Table.TypeOfService.Fields.Type_of_Service_ID), Fields.Type_of_Service.ToString)
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString)
                m_DbFields.Add(schOrg(Table.OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString)
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.Is_Priced), Fields.Is_Priced.ToString)

                ' Bill export columns. The billed charge is the charge detail's cost (NULL while the
                ' call is unbilled); the total fee is the same charge as Cost; the billable account
                ' is the bill the call belongs to; the device time is the call length in seconds.
                m_DbFields.Add(New DBField(schDetailHistory.TableName, schDetailHistory.Fn(Table.BilledAssignmentCallChargeDetail.Fields.Cost), Fields.CallChargeBilled.ToString, GetType(Decimal)))
                Dim totalFeeField As New DBField(String.Empty, GetNonMissionFundedFieldDef(schTofS, schCallRecord, schBAC, schDetailHistory), Fields.CallTotalFee.ToString, GetType(Decimal))
                totalFeeField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(totalFeeField)
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.BilledHistoryGUID), Fields.BillableAccount.ToString, GetType(Guid)))
                m_DbFields.Add(schBilledHistory(Table.BilledHistory.Fields.Billed_Date), Fields.CallBilledDate.ToString)
                ' Takes its type from the schema's Call_Duration field, so it stays in step with
                ' that column's declared type.
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Call_Duration), Fields.CallDeviceTimeInSeconds.ToString, schCallRecord(Table.CallRecord.Fields.Call_Duration).DataType))
                ' No table of the schema holds these; they stay NULL.
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.DispatchTime.ToString, GetType(DateTime)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.ResponseTime.ToString, GetType(DateTime)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.CallDeviceId.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.TripFrom.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.TripTo.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.MissionCode.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.WorkOrderNumber.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.VehicleLog.ToString, GetType(String)))
                ' The two decimal placeholders cast NULL to DECIMAL, giving those columns a
                ' numeric type in the view, while the others are bare NULL literals.
                m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.NetAccountPlanCost.ToString, GetType(Decimal)))
                m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.NetAccountSurcharge.ToString, GetType(Decimal)))

                ' The charge columns of 018 CallRecordList and BillingAccount: the local total and the
                ' charges are the call's charge as Cost gives it, the calculated cost is the priced cost
                ' of the call record, the organisation's charge is its mission-funded part.
                Dim localTotalField As New DBField(String.Empty, GetNonMissionFundedFieldDef(schTofS, schCallRecord, schBAC, schDetailHistory), Fields.LocalTotalCost.ToString, GetType(Decimal))
                localTotalField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(localTotalField)
                Dim chargesField As New DBField(String.Empty, GetNonMissionFundedFieldDef(schTofS, schCallRecord, schBAC, schDetailHistory), Fields.Charges.ToString, GetType(Decimal))
                chargesField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(chargesField)
                Dim orgChargeField As New DBField(String.Empty, GetMissionFundedFieldDef(schTofS, schCallRecord, schBAC, schDetailHistory), Fields.OrgCharge.ToString, GetType(Decimal))
                orgChargeField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(orgChargeField)
                ' CalculatedCost is the call record's raw Cost, unlike Cost above, which switches
                ' to the charge detail's cost once a detail row exists and to 0 when both
                ' mission-funded flags are set.
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Cost), Fields.CalculatedCost.ToString, GetType(Decimal)))
                ' The cost type and the functionality of a call are its type of service.
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Call_Type), Fields.CostTypeID.ToString, GetType(String)))
                m_DbFields.Add(New DBField(schTofS.TableName, schTofS.Fn(Table.TypeOfService.Fields.GUID), Fields.FunctionalityGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.State), Fields.StateProvinceCode.ToString, GetType(String)))
                ' The account the call was billed to (its bill's account) and the account the call was made on.
                m_DbFields.Add(New DBField(schBilledHistory.TableName, schBilledHistory.Fn(Table.BilledHistory.Fields.BillingAccountGUID), Fields.EquipmentServiceBilledRecurringBilled_BillingAccount_GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.BACGUID), Fields.EquipmentServiceBilledRecurring_BillingAccount_GUID.ToString, GetType(Guid)))
                ' The recurring and called-in account columns both repeat the call's own BACGUID.
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.BACGUID), Fields.EquipmentServicesRecurringCalledIn_BillingAccount_GUID.ToString, GetType(Guid)))
                m_DbFields.Add(schCallRecord(Table.CallRecord.Fields.CallReasonGuid), Fields.CallReasonGuid.ToString)
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Call_Date), Fields.StartTime.ToString, GetType(DateTime)))
                ' Adds the duration in seconds to the start time; a NULL duration counts as 0, so
                ' EndTime then equals StartTime. A call starting at 14:30:15 with Call_Duration
                ' 125 ends at 14:32:20.
                Dim endTimeField As New DBField(String.Empty, "DATEADD(second, ISNULL(" & schCallRecord.Fn(Table.CallRecord.Fields.Call_Duration, True) & ", 0), " & schCallRecord.Fn(Table.CallRecord.Fields.Call_Date, True) & ")", Fields.EndTime.ToString, GetType(DateTime))
                endTimeField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(endTimeField)
                Dim chargeAmountField As New DBField(String.Empty, GetNonMissionFundedFieldDef(schTofS, schCallRecord, schBAC, schDetailHistory), Fields.ChargeAmount.ToString, GetType(Decimal))
                chargeAmountField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(chargeAmountField)
                Dim missionChargeField As New DBField(String.Empty, GetMissionFundedFieldDef(schTofS, schCallRecord, schBAC, schDetailHistory), Fields.MissionFundedChargeAmount.ToString, GetType(Decimal))
                missionChargeField.IncludeTableNameWhenBuildingTextForDbView = False
                m_DbFields.Add(missionChargeField)
                ' The whole Call_Duration counts as chargeable; no part of the call is excluded
                ' here.
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.Call_Duration), Fields.ChargeableDuration.ToString, GetType(Integer)))
                ' Exposes the record's GUID a second time under this name.
                m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(Table.CallRecord.Fields.GUID), Fields.CallRecordGUID.ToString, GetType(Guid)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Builds trimmed first name, a space, then trimmed last name. Each part is first
            ''' replaced by an empty string when NULL, because + with a NULL operand yields NULL and
            ''' would blank the whole name. The space is always inserted, so a subscriber with only
            ''' a last name gets one leading space.
            ''' </summary>
            Private Function GetSubFirstLastFieldDef(ByVal schSubscriber As Table.SubscriberMain) As String
                Dim firstName As String = schSubscriber.Fn(Table.SubscriberMain.Fields.First_Name, True)
                Dim lastName As String = schSubscriber.Fn(Table.SubscriberMain.Fields.Last_Name, True)
                Dim trimmedFirst As String = DAOSqlFunction.ReturnTrim(DAOSqlFunction.ReturnIsNull(firstName, "''"))
                Dim trimmedLast As String = DAOSqlFunction.ReturnTrim(DAOSqlFunction.ReturnIsNull(lastName, "''"))
                Return trimmedFirst & " + ' ' + " & trimmedLast
            End Function

            ''' <summary>
            ''' Truncates a datetime to midnight: DATEDIFF counts whole days from day 0, and DATEADD
            ''' adds that count back to day 0, dropping the time. Day N at 14:30:15 becomes day N at
            ''' 00:00:00.
            ''' </summary>
            Private Function GetDateFieldDef(ByVal originalFieldName As String) As String
                Return "DATEADD(dd, DATEDIFF(dd, 0, " & originalFieldName & "), 0)"
            End Function

            ''' <summary>
            ''' Keeps only the time of day: subtracting the whole-day count from a datetime moves it
            ''' back to day 0, so day N at 14:30:15 becomes 14:30:15 on day 0.
            ''' </summary>
            Private Function GetTimeFieldDef(ByVal originalFieldName As String) As String
                Return originalFieldName & " - DATEDIFF(dd, 0, " & originalFieldName & ")"
            End Function

            ''' <summary>
            ''' Tests in order: a charge detail row for the call wins and its Cost is used;
            ''' otherwise, when both the type of service and the billing account have Mission_Funded
            ''' equal to the text 'TRUE', the charge is 0; otherwise it is the record's Cost. A NULL
            ''' flag fails the 'TRUE' test, so such a call falls to the record's Cost. An unbilled
            ''' call costing 12.50 with both flags 'TRUE' gives 0 here.
            ''' </summary>
            Private Function GetNonMissionFundedFieldDef(ByVal schTofS As Table.TypeOfService, ByVal schCallRecord As Table.CallRecord, ByVal schBAC As Table.BillingAccount, ByVal schDetailHistory As Table.BilledAssignmentCallChargeDetail) As String
                Return "CASE WHEN " & schDetailHistory.Fn(Table.BilledAssignmentCallChargeDetail.Fields.CallRecordGUID, True) &
                    " IS NOT NULL THEN " & schDetailHistory.Fn(Table.BilledAssignmentCallChargeDetail.Fields.Cost, True) &
                    " WHEN " & schTofS.Fn(Table.TypeOfService.Fields.Mission_Funded, True) &
                    " = 'TRUE' AND " & schBAC.Fn(Table.BillingAccount.Fields.Mission_Funded, True) &
                    " = 'TRUE' THEN 0 " & "ELSE " & schCallRecord.Fn(Table.CallRecord.Fields.Cost, True) & " END"
            End Function

            ''' <summary>
            ''' Mirrors GetNonMissionFundedFieldDef with the same branch order: a call with a detail
            ''' row takes the detail's Mission_Funded_Cost, an unbilled call with both flags 'TRUE'
            ''' takes the record's Cost, and all others get 0. The same 12.50 call gives 12.50 here,
            ''' so for unbilled calls the two columns add up to the record's Cost.
            ''' </summary>
            Private Function GetMissionFundedFieldDef(ByVal schTofS As Table.TypeOfService, ByVal schCallRecord As Table.CallRecord, ByVal schBAC As Table.BillingAccount, ByVal schDetailHistory As Table.BilledAssignmentCallChargeDetail) As String
                Return "CASE WHEN " & schDetailHistory.Fn(Table.BilledAssignmentCallChargeDetail.Fields.CallRecordGUID, True) &
                    " IS NOT NULL THEN " & schDetailHistory.Fn(Table.BilledAssignmentCallChargeDetail.Fields.Mission_Funded_Cost, True) &
                    " WHEN " & schTofS.Fn(Table.TypeOfService.Fields.Mission_Funded, True) &
                    " = 'TRUE' AND " & schBAC.Fn(Table.BillingAccount.Fields.Mission_Funded, True) &
                    " = 'TRUE' THEN " & schCallRecord.Fn(Table.CallRecord.Fields.Cost, True) & " ELSE 0 END"
            End Function

            ''' <summary>
            ''' Builds the long field list once per instance, then returns the kept collection on
            ''' every later call.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Fills m_DbFields first when it is empty, then finds the column by the enum member's
            ''' name as GetFields registered it.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns ViewNameShared for both interfaces' name members.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Feeds the table-qualified Call_Duration column to the shared builder, keeping the
            ''' default that appends the Minutes alias.
            ''' </summary>
            Private Function MinutesString() As String
                Dim schCallRecord As New Table.CallRecord

                Return MinutesString(schCallRecord.Fn(Table.CallRecord.Fields.Call_Duration, True))
            End Function

            ''' <summary>
            ''' Builds SQL showing a duration in seconds as minutes, a colon, then two-digit
            ''' seconds. For an integer duration of 125 this is STR(2) + ':' + '05'; STR pads to its
            ''' default width of 10, so the minutes part carries leading spaces. With formulaOnly
            ''' set the alias is left off, so the text can be nested inside a larger expression.
            ''' </summary>
            Friend Shared Function MinutesString(ByVal fnCallDuration As String, Optional ByVal formulaOnly As Boolean = False) As String
                Dim SB As New Text.StringBuilder(1500)
                SB.Append("STR(")
                SB.Append(fnCallDuration)
                SB.Append(" / 60")
                SB.Append(")")
                SB.Append(" + ':' + ")
                ' Prefixing '0' and keeping the rightmost two characters pads single-digit
                ' seconds: 5 becomes 05, while 45 stays 45.
                SB.Append("RIGHT('0' + CAST(")
                SB.Append(fnCallDuration)
                SB.Append(" % 60 AS NVARCHAR(2)),2)")
                ' The alias is built from the [AS] constant and the Fields name, so the column is
                ' exposed as Minutes.
                If Not formulaOnly Then SB.Append([AS] & View.CallRecordList.Fields.Minutes.ToString)
                Return SB.ToString
            End Function
        End Class

    End Class
End Namespace
