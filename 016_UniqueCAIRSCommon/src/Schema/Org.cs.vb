' Defines the SQL text and column lists for several billing database views. Two transfer views
' pair an imported call or charge record with a counterpart that shares its original record. Two
' summary views total billed calls and charges per group, and one list view shows billing periods
' with fiscal-year names. Each view class builds its column list once in GetFields and caches it
' through ViewFields. CreateViewSelectQueryText feeds that list into one StringBuilder, appending
' SELECT, FROM, the joins and then WHERE or GROUP BY in that order. Each column is registered
' under its Fields enum name, so Fn and ViewFieldItem can address a column by enum value.
Option Explicit On

Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema

    Partial Public Class View


        Partial Class DynamicBillingCallTransfer
            Implements IClsDatabaseView, IClsDataDefinition


            ''' <summary>
            ''' Get the fields for this view
            ''' </summary>
            ''' <returns>all fields for this view</returns>
            Private Function GetFields() As DBFieldCollection
                ' FromCalls and ToCalls are both indexed with BillingPeriodImportedCalls fields.
                ' Only account number, organization name and cost are read from the to side; every
                ' other column comes from the from side.
                Dim sch As New ViewSchema
                Dim fieldCollection As New DBFieldCollection
                ' The billing run GUID is exposed as GUID. The WHERE clause forces both sides into
                ' the same run, so this value is the run of either side.
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.BillingRunGUID), Fields.GUID.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.Account_Number), Fields.Transfer_From_Account_Number.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.Organization_Name), Fields.Transfer_From_Organization_Name.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.Cost), Fields.Transfer_From_Total_Amount.ToString())

                ' These three to-side columns let one row show both parties of a transfer side by
                ' side.
                fieldCollection.Add(sch.ToCalls(BillingPeriodImportedCalls.Fields.Account_Number), Fields.Transfer_To_Account_Number.ToString())
                fieldCollection.Add(sch.ToCalls(BillingPeriodImportedCalls.Fields.Organization_Name), Fields.Transfer_To_Organization_Name.ToString())
                fieldCollection.Add(sch.ToCalls(BillingPeriodImportedCalls.Fields.Cost), Fields.Transfer_To_Total_Amount.ToString())

                ' Call details such as date, extension and numbers are read from the from-side
                ' record only.
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.Call_Date_and_Time), Fields.Call_Date.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.Extension), Fields.Extension.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.Commercial_Number), Fields.Commercial_Number.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.Called_Number), Fields.Called_Number.ToString())

                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.Vendor_Name), Fields.Vendor_Name.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.Invoice_Number), Fields.Invoice_Number.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.Call_Type), Fields.Call_Type.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCalls.Fields.Duration_In_Seconds), Fields.Call_Duration.ToString())

                Return fieldCollection
            End Function

            ''' <summary>
            ''' Creates the view
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    ' 1024 is only the builder's starting capacity; longer SQL text still grows
                    ' it.
                    Dim sqlSB As New System.Text.StringBuilder(1024)

                    'Select Clause
                    sqlSB.Append(CreateSelectClause(Me.ViewFields, databaseType))

                    'From Clause
                    sqlSB.Append(FROM)

                    Dim sch As New ViewSchema

                    ' The join helper is given the same builder, so it must be used after FROM is
                    ' appended and before WHERE, keeping the clauses in order in the returned
                    ' text.
                    Dim sqlJoin As New DAOSqlJoin(sqlSB)
                    ' Pairs each from-side record with every to-side record that carries the same
                    ' OriginalCallRecordGUID. The to side is joined under sch.AliasTo so the later
                    ' conditions can tell the two sides apart.
                    sqlJoin.AddInnerJoin(sch.FromCalls.TableName, sch.FromCalls.Fn(BillingPeriodImportedCalls.Fields.OriginalCallRecordGUID), sch.ToCalls.TableName, sch.ToCalls.Fn(BillingPeriodImportedCalls.Fields.OriginalCallRecordGUID), , sch.AliasTo)

                    'Where Clause
                    sqlSB.Append(WHERE)
                    ' Restricts pairs to records in the same billing run, so copies of one
                    ' original record in other runs are not matched.
                    sqlSB.Append(ADOMod.SQLCompareFieldExpr(sch.FromCalls.Fn(BillingPeriodImportedCalls.Fields.BillingRunGUID, True), sch.FnToCalls(BillingPeriodImportedCalls.Fields.BillingRunGUID)))
                    sqlSB.Append([AND])
                    ' With the next condition this fixes the direction of a pair. Take two records
                    ' sharing an original, one with BillingActionType 3 and one with 1: only the
                    ' ordering with 3 on the from side passes, so the pair yields one row, not
                    ' two. A record can never pair with itself, because its type cannot be both 3
                    ' and not 3.
                    sqlSB.Append(ADOMod.SQLExpr(sch.FromCalls.Fn(BillingPeriodImportedCalls.Fields.BillingActionType, True), "=", CByte(3), GetType(Byte)))
                    sqlSB.Append([AND])
                    ' Any to-side type other than 3 is accepted, so a from-side record with
                    ' several such counterparts produces one row per counterpart.
                    sqlSB.Append(ADOMod.SQLExpr(sch.FnToCalls(BillingPeriodImportedCalls.Fields.BillingActionType), "<>", CByte(3), GetType(Byte)))


                    Return sqlSB.ToString

                End Get
            End Property


            ''' <summary>
            ''' Full name
            ''' </summary>
            ''' <param name="whichField">Enum to get: viewname.field</param>
            ''' <returns>full name of object</returns>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Returns the bare enum name, for example Fields.Call_Date gives "Call_Date".
                    ' With includeViewName True it gives the view-qualified
                    ' "DynamicBillingCallTransfer.Call_Date".
                    If includeViewName = True Then Return "DynamicBillingCallTransfer." & whichField.ToString Else Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Places to access all the fields in this view
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Builds the collection on first access and keeps it in m_DbFields. GetFields
                    ' then runs once per instance, and later callers share the same collection
                    ' object.
                    If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Places to access all the fields in this view
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' When the cache is empty this goes through ViewFields, so both properties
                    ' fill the same m_DbFields. The lookup by enum name succeeds because GetFields
                    ' registers all fifteen Fields members under their own names.
                    If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields()
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property


            ''' <summary>
            ''' Place all the field names for this view 
            ''' </summary>
            Public Enum Fields

                ''' <summary>
                ''' Member names double as the registered column names. Renaming a member changes
                ''' the key ViewFieldItem looks up and the text Fn returns.
                ''' </summary>
                GUID
                Transfer_From_Account_Number
                Transfer_From_Organization_Name
                Transfer_From_Total_Amount

                Transfer_To_Account_Number
                Transfer_To_Organization_Name
                Transfer_To_Total_Amount

                Call_Date
                Extension
                Commercial_Number
                Called_Number
                Vendor_Name
                Invoice_Number
                Call_Type
                Call_Duration

            End Enum


            ''' <summary>
            ''' The name of the view
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Returns ViewNameShared, so every instance reports the same view name.
                    Return ViewNameShared
                End Get
            End Property

        End Class


        Partial Class DynamicBillingBilledCallsSummary
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Builds a new object on each call that lists the action classes BillingAccount and
            ''' BillingCustomerCode. Callers get separate instances, so changing one does not affect
            ''' another.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim mdbs As New Meta.DBSchema.MetaSchemaProperties
                mdbs.ActionClass.Add("BillingAccount")
                mdbs.ActionClass.Add("BillingCustomerCode")
                Return mdbs
            End Function

            ''' <summary>
            ''' Get the fields for this view
            ''' </summary>
            ''' <returns>all fields for this view</returns>
            Private Function GetFields() As DBFieldCollection
                ' QuerySchema supplies the call record, run, billing period, fiscal year and
                ' rebilled sources joined in CreateViewSelectQueryText. Every column that is not
                ' counted or summed is marked GroupBy, giving one row per distinct account,
                ' extension, site, fiscal year, period dates and transfer flag.
                Dim sch As New QuerySchema
                Dim fieldCollection As New DBFieldCollection
                fieldCollection.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
                fieldCollection.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Extension), Fields.Extension.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
                fieldCollection.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.SiteGUID), Fields.SiteGUID.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
                fieldCollection.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Site), Fields.Site.ToString, Utilities.DBField.SqlAggregateType.GroupBy)

                ' The call GUID is counted rather than shown. Its DataType is set to Integer so
                ' the column carries the type of the count rather than that of a GUID.
                Dim callCountField As DBField = sch.CallRecord(BillingPeriodImportedCalls.Fields.GUID)
                callCountField.DataType = GetType(Integer)
                fieldCollection.Add(callCountField, Fields.Total_Calls.ToString, DBField.SqlAggregateType.Count)
                ' Cost is summed within each group, next to the call count.
                fieldCollection.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Cost), Fields.Total_Cost.ToString, DBField.SqlAggregateType.Sum)
                fieldCollection.Add(sch.FiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), Fields.Billed_Fiscal_Year.ToString, DBField.SqlAggregateType.GroupBy)
                fieldCollection.Add(sch.BillPeriod(BillingPeriod.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString, DBField.SqlAggregateType.GroupBy)
                fieldCollection.Add(sch.BillPeriod(BillingPeriod.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString, DBField.SqlAggregateType.GroupBy)

                'Formula
                fieldCollection.Add(New DBField(String.Empty, IsTransferredFieldExpression(sch), Fields.Is_Transferred.ToString, GetType(String), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))

                Return fieldCollection
            End Function

            Private Function IsTransferredFieldExpression(ByVal sch As QuerySchema) As String
                ' Yields 'No' when no rebilled row matched, so its BillingPeriodImportedCallGUID
                ' reads NULL, and 'Yes' otherwise. The expression depends on the left outer join
                ' added in CreateViewSelectQueryText: with an inner join the key would never be
                ' NULL and every row would read 'Yes'.
                Dim sb As String = "(case when " & sch.Rebilled.Fn(BillingImportedCallRebilled.Fields.BillingPeriodImportedCallGUID, True) & " IS NULL THEN 'No' ELSE 'Yes' END)"
                Return sb
            End Function

            ''' <summary>
            ''' Creates the view
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim sqlSB As New System.Text.StringBuilder(1024)

                    'Select Clause
                    sqlSB.Append(CreateSelectClause(Me.ViewFields, databaseType))

                    'From Clause
                    sqlSB.Append(FROM)

                    Dim sch As New QuerySchema

                    Dim sqlJoin As New DAOSqlJoin(sqlSB)
                    ' These two joins are inner joins, so a call whose run row or billing period
                    ' row is absent drops out of the summary.
                    sqlJoin.AddInnerJoin(sch.CallRecord.TableName, sch.CallRecord.Fn(BillingPeriodImportedCalls.Fields.BillingRunGUID), sch.Run.TableName, sch.Run.Fn(BillingPeriodRun.Fields.GUID))
                    sqlJoin.AddInnerJoin(sch.Run.TableName, sch.Run.Fn(BillingPeriodRun.Fields.BillingPeriodGUID), sch.BillPeriod.TableName, sch.BillPeriod.Fn(BillingPeriod.Fields.GUID), False)
                    ' Left outer join, so a period with no fiscal year still appears; its NULL
                    ' fiscal year name forms its own group.
                    sqlJoin.AddLeftOuterJoin(sch.BillPeriod.TableName, sch.BillPeriod.Fn(BillingPeriod.Fields.FiscalYearGUID), sch.FiscalYear.TableName, sch.FiscalYear.Fn(BillingFiscalYear.Fields.GUID), False)
                    ' Left outer join, so calls that were never rebilled stay in the summary;
                    ' Is_Transferred reads the key from this join.
                    sqlJoin.AddLeftOuterJoin(sch.CallRecord.TableName, sch.CallRecord.Fn(BillingPeriodImportedCalls.Fields.GUID), sch.Rebilled.TableName, sch.Rebilled.Fn(BillingImportedCallRebilled.Fields.BillingPeriodImportedCallGUID), False)

                    ' GROUP BY follows the joins directly, with no WHERE. Every call reachable
                    ' through the inner joins is therefore summarized.
                    sqlSB.Append(CreateGroupByClause(Me.ViewFields, databaseType))

                    Return sqlSB.ToString

                End Get
            End Property


            ''' <summary>
            ''' Full name
            ''' </summary>
            ''' <param name="whichField">Enum to get: viewname.field</param>
            ''' <returns>full name of object</returns>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Gives the bare enum name, or the name prefixed with
                    ' "DynamicBillingBilledCallsSummary." when includeViewName is True.
                    If includeViewName = True Then Return "DynamicBillingBilledCallsSummary." & whichField.ToString Else Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Places to access all the fields in this view
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The first access runs GetFields and builds the formula column; later reads
                    ' return the cached collection.
                    If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Places to access all the fields in this view
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Looks the column up by the enum member's name, and fills the shared cache
                    ' first if needed.
                    If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields()
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property


            ''' <summary>
            ''' Place all the field names for this view 
            ''' </summary>
            Public Enum Fields
                ''' <summary>
                ''' Is_Transferred sits before the period dates here, though GetFields adds it last.
                ''' Lookups go by name, so the enum order need not match the order in which columns
                ''' are added.
                ''' </summary>
                BillingAccountGUID
                Extension
                SiteGUID
                Site
                Total_Calls
                Total_Cost
                Billed_Fiscal_Year
                Is_Transferred
                Billing_Start_Date
                Billing_End_Date
            End Enum


            ''' <summary>
            ''' The name of the view
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class


        Partial Class DynamicBillingBilledCallChargesSummary
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Returns a fresh object listing the same two action classes as the calls summary.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim mdbs As New Meta.DBSchema.MetaSchemaProperties
                mdbs.ActionClass.Add("BillingAccount")
                mdbs.ActionClass.Add("BillingCustomerCode")
                Return mdbs
            End Function

            ''' <summary>
            ''' Get the fields for this view
            ''' </summary>
            ''' <returns>all fields for this view</returns>
            Private Function GetFields() As DBFieldCollection
                ' Bill supplies the billing period columns and Charge supplies the imported charge
                ' rows.
                Dim sch As New ViewSchema
                Dim fieldCollection As New DBFieldCollection

                ' Period dates come from the joined billing period. Every column except the two
                ' sums and the count is grouped.
                fieldCollection.Add(sch.Bill(BillingPeriod.Fields.Billing_Start_Date), Fields.Billing_Period_Start_Date.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
                fieldCollection.Add(sch.Bill(BillingPeriod.Fields.Billing_End_Date), Fields.Billing_Period_End_Date.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
                ' The charge's Item_Number_or_Name is exposed under the view name
                ' Directory_Number.
                fieldCollection.Add(sch.Charge(BillingPeriodImportedCharges.Fields.Item_Number_or_Name), Fields.Directory_Number.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
                fieldCollection.Add(sch.Charge(BillingPeriodImportedCharges.Fields.Commercial_Number), Fields.Commercial_Number.ToString, Utilities.DBField.SqlAggregateType.GroupBy)

                fieldCollection.Add(sch.Charge(BillingPeriodImportedCharges.Fields.Cost), Fields.Total_Cost.ToString, Utilities.DBField.SqlAggregateType.Sum)
                ' Foreign currency cost is summed into its own column, so it is never added to the
                ' Cost total.
                fieldCollection.Add(sch.Charge(BillingPeriodImportedCharges.Fields.Foreign_Currency_Cost), Fields.Foreign_Currency_Total_Cost.ToString, Utilities.DBField.SqlAggregateType.Sum)
                ' Counts charge GUIDs per group. The trailing GetType(Integer) gives the count
                ' column an integer type, the same result the calls summary gets by setting
                ' DataType.
                fieldCollection.Add(sch.Charge(BillingPeriodImportedCharges.Fields.GUID), Fields.Total_Records.ToString, Utilities.DBField.SqlAggregateType.Count, Nothing, GetType(Integer))
                fieldCollection.Add(sch.Charge(BillingPeriodImportedCharges.Fields.Site), Fields.Site.ToString, Utilities.DBField.SqlAggregateType.GroupBy)

                fieldCollection.Add(sch.Charge(BillingPeriodImportedCharges.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
                fieldCollection.Add(sch.Charge(BillingPeriodImportedCharges.Fields.SiteGUID), Fields.SiteGUID.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
                ' The charge's BillingRunGUID is exposed as BillingPeriodGUID. It is the same
                ' column that the join below matches to the billing period GUID.
                fieldCollection.Add(sch.Charge(BillingPeriodImportedCharges.Fields.BillingRunGUID), Fields.BillingPeriodGUID.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
                ' Grouping on the rebilled run keeps charges that were rebilled to different runs
                ' in separate rows.
                fieldCollection.Add(sch.Charge(BillingPeriodImportedCharges.Fields.RebilledBillingRunGUID), Fields.RebilledBillingPeriodGUID.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
                ' Grouping on the customer code keeps charges with different codes apart, even
                ' when account, site and number match.
                fieldCollection.Add(sch.Charge(BillingPeriodImportedCharges.Fields.CustomerCodeGUID), Fields.ChargeGroupKey.ToString, Utilities.DBField.SqlAggregateType.GroupBy)

                Return fieldCollection
            End Function


            ''' <summary>
            ''' Creates the view
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim sqlSB As New System.Text.StringBuilder(1024)

                    'Select Clause
                    sqlSB.Append(CreateSelectClause(Me.ViewFields, databaseType))

                    'From Clause
                    sqlSB.Append(FROM)

                    Dim sch As New ViewSchema

                    Dim sqlJoin As New DAOSqlJoin(sqlSB)
                    ' The only join is an inner join, so charges whose BillingRunGUID matches no
                    ' billing period GUID are left out. No WHERE follows, so all matched charges
                    ' are summarized.
                    sqlJoin.AddInnerJoin(sch.Charge.TableName, sch.Charge.Fn(BillingPeriodImportedCharges.Fields.BillingRunGUID), sch.Bill.TableName, sch.Bill.Fn(BillingPeriod.Fields.GUID))


                    sqlSB.Append(CreateGroupByClause(Me.ViewFields, databaseType))

                    Return sqlSB.ToString

                End Get
            End Property


            ''' <summary>
            ''' Full name
            ''' </summary>
            ''' <param name="whichField">Enum to get: viewname.field</param>
            ''' <returns>full name of object</returns>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Gives the bare enum name, or the name prefixed with
                    ' "DynamicBillingBilledCallChargesSummary." when includeViewName is True.
                    If includeViewName = True Then Return "DynamicBillingBilledCallChargesSummary." & whichField.ToString Else Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Places to access all the fields in this view
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' GetFields runs only on the first access; its thirteen columns are then
                    ' served from m_DbFields.
                    If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Places to access all the fields in this view
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' The lookup is by name, so it works for every Fields member, because each one
                    ' is added exactly once in GetFields.
                    If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields()
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property


            ''' <summary>
            ''' Place all the field names for this view 
            ''' </summary>
            Public Enum Fields
                Billing_Period_Start_Date
                Billing_Period_End_Date
                Directory_Number
                Total_Cost
                Foreign_Currency_Total_Cost
                Total_Records
                Site
                Commercial_Number

                'The following fields are needed in the group by to transfer billed charges:
                'billing account, billing run and site.
                BillingPeriodGUID
                ''' <summary>
                ''' The rebilled run is grouped alongside the billing run, so a transfer can tell
                ''' the original run from the rebilled one.
                ''' </summary>
                RebilledBillingPeriodGUID

                BillingAccountGUID
                SiteGUID
                ' The charge group of the charges: their customer code (NULL: rejected, no customer code matched).
                ChargeGroupKey
            End Enum


            ''' <summary>
            ''' The name of the view
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Shares ViewNameShared across all instances.
                    Return ViewNameShared
                End Get
            End Property

        End Class


        Partial Class DynamicBillingCallChargeTransfer
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Lists only BillingAccount, unlike the two summary views, which also list
            ''' BillingCustomerCode.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim mdbs As New Meta.DBSchema.MetaSchemaProperties
                mdbs.ActionClass.Add("BillingAccount")
                Return mdbs
            End Function

            ''' <summary>
            ''' Get the fields for this view
            ''' </summary>
            ''' <returns>all fields for this view</returns>
            Private Function GetFields() As DBFieldCollection
                ' Same shape as the call transfer view, but both sides are indexed with
                ' BillingPeriodImportedCharges fields, and there is no call date or duration
                ' column.
                Dim sch As New ViewSchema
                Dim fieldCollection As New DBFieldCollection
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCharges.Fields.BillingRunGUID), Fields.GUID.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCharges.Fields.Account_Number), Fields.Transfer_From_Account_Number.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCharges.Fields.Organization_Name), Fields.Transfer_From_Organization_Name.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCharges.Fields.Cost), Fields.Transfer_From_Total_Amount.ToString())

                fieldCollection.Add(sch.ToCalls(BillingPeriodImportedCharges.Fields.Account_Number), Fields.Transfer_To_Account_Number.ToString())
                fieldCollection.Add(sch.ToCalls(BillingPeriodImportedCharges.Fields.Organization_Name), Fields.Transfer_To_Organization_Name.ToString())
                fieldCollection.Add(sch.ToCalls(BillingPeriodImportedCharges.Fields.Cost), Fields.Transfer_To_Total_Amount.ToString())

                ' Item_Number_or_Name is exposed as Directory_Number, the same name the charges
                ' summary view uses for it.
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCharges.Fields.Item_Number_or_Name), Fields.Directory_Number.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCharges.Fields.Commercial_Number), Fields.Commercial_Number.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCharges.Fields.Vendor_Name), Fields.Vendor_Name.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCharges.Fields.Invoice_Number), Fields.Invoice_Number.ToString())
                fieldCollection.Add(sch.FromCalls(BillingPeriodImportedCharges.Fields.Call_Type), Fields.Call_Type.ToString())

                Return fieldCollection
            End Function

            ''' <summary>
            ''' Creates the view
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim sqlSB As New System.Text.StringBuilder(1024)

                    'Select Clause
                    sqlSB.Append(CreateSelectClause(Me.ViewFields, databaseType))

                    'From Clause
                    sqlSB.Append(FROM)

                    Dim sch As New ViewSchema

                    Dim sqlJoin As New DAOSqlJoin(sqlSB)
                    ' Pairs charge records that share OriginalCallChargeGUID, with the to side
                    ' joined under sch.AliasTo so the WHERE clause can address it separately.
                    sqlJoin.AddInnerJoin(sch.FromCalls.TableName, sch.FromCalls.Fn(BillingPeriodImportedCharges.Fields.OriginalCallChargeGUID), sch.ToCalls.TableName, sch.ToCalls.Fn(BillingPeriodImportedCharges.Fields.OriginalCallChargeGUID), , sch.AliasTo)

                    'Where Clause
                    sqlSB.Append(WHERE)
                    ' Both records of a pair must belong to the same billing run.
                    sqlSB.Append(ADOMod.SQLCompareFieldExpr(sch.FromCalls.Fn(BillingPeriodImportedCharges.Fields.BillingRunGUID, True), sch.FnToCalls(BillingPeriodImportedCharges.Fields.BillingRunGUID)))
                    sqlSB.Append([AND])
                    ' A from record of type 3 pairs with a to record of any other type. For
                    ' example, 3 with 2 passes, while 2 with 3 and 3 with 3 do not, so each pair
                    ' is listed once.
                    sqlSB.Append(ADOMod.SQLExpr(sch.FromCalls.Fn(BillingPeriodImportedCharges.Fields.BillingActionType, True), "=", CByte(3), GetType(Byte)))
                    sqlSB.Append([AND])
                    sqlSB.Append(ADOMod.SQLExpr(sch.FnToCalls(BillingPeriodImportedCharges.Fields.BillingActionType), "<>", CByte(3), GetType(Byte)))


                    Return sqlSB.ToString

                End Get
            End Property


            ''' <summary>
            ''' Full name
            ''' </summary>
            ''' <param name="whichField">Enum to get: viewname.field</param>
            ''' <returns>full name of object</returns>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Gives the bare enum name, or the name prefixed with
                    ' "DynamicBillingCallChargeTransfer." when includeViewName is True.
                    If includeViewName = True Then Return "DynamicBillingCallChargeTransfer." & whichField.ToString Else Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Places to access all the fields in this view
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Builds the twelve columns once per instance and then reuses them.
                    If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Places to access all the fields in this view
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Fills the cache through ViewFields if needed, then finds the column by the
                    ' enum member's name.
                    If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields()
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property


            ''' <summary>
            ''' Place all the field names for this view 
            ''' </summary>
            Public Enum Fields

                ''' <summary>
                ''' Each member name is the key that GetFields registers and that ViewFieldItem
                ''' looks up.
                ''' </summary>
                GUID
                Transfer_From_Account_Number
                Transfer_From_Organization_Name
                Transfer_From_Total_Amount

                Transfer_To_Account_Number
                Transfer_To_Organization_Name
                Transfer_To_Total_Amount

                Directory_Number
                Commercial_Number
                Vendor_Name
                Invoice_Number
                Call_Type
            End Enum


            ''' <summary>
            ''' The name of the view
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Returns ViewNameShared, the same for every instance.
                    Return ViewNameShared
                End Get
            End Property

        End Class


        Partial Class BillingPeriodMenuListView
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Returns a new object listing only the BillingAccount action class.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim mdbs As New Meta.DBSchema.MetaSchemaProperties
                mdbs.ActionClass.Add("BillingAccount")
                Return mdbs
            End Function

            ''' <summary>
            ''' Get the fields for this view
            ''' </summary>
            ''' <returns>all fields for this view</returns>
            Private Function GetFields() As DBFieldCollection
                ' Only billing period and fiscal year columns are read, with no aggregate. The
                ' view therefore has one row per joined period and fiscal year row.
                Dim sch As New QuerySchema
                Dim fieldCollection As New DBFieldCollection

                fieldCollection.Add(sch.BillingPeriod(BillingPeriod.Fields.GUID), Fields.GUID.ToString())
                fieldCollection.Add(sch.BillingPeriod(BillingPeriod.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString())
                fieldCollection.Add(sch.BillingPeriod(BillingPeriod.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString())
                ' The fiscal year name comes from the left-joined source, so it can be NULL.
                fieldCollection.Add(sch.FiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), Fields.Fiscal_Year_Name.ToString())

                Return fieldCollection
            End Function

            ''' <summary>
            ''' Creates the view
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim sqlSB As New System.Text.StringBuilder(1024)

                    Dim sch As New QuerySchema

                    'Select Clause
                    sqlSB.Append(CreateSelectClause(Me.ViewFields, databaseType))

                    'From Clause
                    sqlSB.Append(FROM)

                    Dim sqlJoin As New DAOSqlJoin(sqlSB)
                    ' The only join, a left outer join, so a period with no fiscal year is still
                    ' listed with a NULL Fiscal_Year_Name. No WHERE or GROUP BY follows, so every
                    ' billing period appears.
                    sqlJoin.AddLeftOuterJoin(sch.BillingPeriod.TableName, sch.BillingPeriod.Fn(BillingPeriod.Fields.FiscalYearGUID), sch.FiscalYear.TableName, sch.FiscalYear.Fn(BillingFiscalYear.Fields.GUID))

                    Return sqlSB.ToString

                End Get
            End Property

            ''' <summary>
            ''' Full name
            ''' </summary>
            ''' <param name="whichField">Enum to get: viewname.field</param>
            ''' <returns>full name of object</returns>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Gives the bare enum name, or the name prefixed with
                    ' "BillingPeriodMenuListView." when includeViewName is True.
                    If includeViewName = True Then Return "BillingPeriodMenuListView." & whichField.ToString Else Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Places to access all the fields in this view
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The four columns are built on first access and cached in m_DbFields.
                    If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Places to access all the fields in this view
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Looks the column up by the enum name that GetFields used when adding it.
                    If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields()
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property


            ''' <summary>
            ''' Place all the field names for this view 
            ''' </summary>
            Public Enum Fields

                ''' <summary>
                ''' The four members match the four columns added in GetFields one to one.
                ''' </summary>
                GUID
                Billing_Start_Date
                Billing_End_Date
                Fiscal_Year_Name
            End Enum


            ''' <summary>
            ''' The name of the view
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Shares ViewNameShared across all instances.
                    Return ViewNameShared
                End Get
            End Property

        End Class

        Public Class BillingRunMenuListView
            Implements IClsDatabaseView, IClsDataDefinition


        End Class
    End Class


End Namespace
