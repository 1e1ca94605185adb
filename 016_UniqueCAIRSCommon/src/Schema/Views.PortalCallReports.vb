' Defines two portal views over call records, each pairing a list of output columns with the
' SELECT text that produces them. For each view, GetFields builds a DBFieldCollection in which
' every entry names a source table or alias, a source column, an output alias taken from the
' view's Fields enum, and a .NET type. CreateViewSelectQueryText hands that collection to
' View.CreateSelectClause and then appends FROM and join text, so every table or alias named in
' the field list must also appear in the joins. PortalDynamicCallReport inner-joins calls to a
' derived table "sub" of billed assignments, matched by extension and date range. PortalCallReport
' left-joins calls to subscriber, billing account, organization and site without filtering.
Option Strict On
Option Explicit On
Imports Newtonsoft.Json
Imports Unique.CoreBase.Db
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

    Partial Public Class PortalDynamicCallReport
        Implements IClsDatabaseView, IClsDataDefinition

        Public Sub New()
        End Sub


        ''' <summary>
        ''' Adds "ActiveCalls" to the ActionClass list of a newly created properties object, so
        ''' changes a caller makes to one result do not carry into the next call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim properties = New Meta.DBSchema.MetaSchemaProperties()
            properties.ActionClass.Add("ActiveCalls")
            Return properties
        End Function


        ''' <summary>
        ''' Produces SELECT fields FROM CallRecord JOIN (derived table) sub ON extension and date
        ''' match, followed by left joins to subscriber, site and organization. Only the select
        ''' clause receives databaseType; the rest of the text is fixed, including the GETDATE()
        ''' call.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' These schema objects are used here only for their TableName and for the column
                ' names returned by Fn.
                Dim schCallRecord As New CallRecord
                Dim schBillingCode As New BillingCustomerCode
                Dim schCustCodeAssoc As New CustomerCodeBilledAssignmentAssoc
                Dim schBilledAssignment As New BilledAssignment
                Dim schSubscriber As New SubscriberMain
                Dim schOrgData As New OrgData
                Dim schSite As New Site
                Dim sSQL As New System.Text.StringBuilder(1500)


                ' The select clause refers to sub.CustomerCodeGUID and sub.Customer_Code, so the
                ' derived table built below must expose columns with exactly those names.
                Dim selectFields = Me.ViewFields
                sSQL.Append(View.CreateSelectClause(selectFields, databaseType))

                ' from till the end of query "From CallRecord Join ((Select ...) sub) ..."
                sSQL.Append(String.Format(" From {0} JOIN (", schCallRecord.TableName))

                ' inside the select statement of "sub"
                sSQL.Append(String.Format("Select {0}.{1},{2}.{3},{4}.{5}, ",
                            schBilledAssignment.TableName, schBilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name),
                            schBillingCode.TableName, schBillingCode.Fn(BillingCustomerCode.Fields.Customer_Code),
                            schCustCodeAssoc.TableName, schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID)))

                ' The raw billing dates are kept alongside the defaulted Start_Date and End_Date
                ' computed next, so both forms are available from sub.
                sSQL.Append(String.Format("{0}.{1}, {2}.{3}, {4}.{5} ",
                            schCustCodeAssoc.TableName, schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date),
                            schCustCodeAssoc.TableName, schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date),
                            schCustCodeAssoc.TableName, schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.ChargeType)))

                ' A missing start date is replaced by the literal '01/01/2000' so that the BETWEEN
                ' in the outer ON clause always has a lower bound. A call dated before that
                ' literal never matches an assignment whose start date is null.
                sSQL.Append(String.Format(", Case When {0} is null Then '01/01/2000' Else {1} End as Start_Date ",
                            schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date), schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date)))
                ' A missing end date becomes the server's current time, so an open-ended
                ' assignment matches every call from its start up to the moment the view is
                ' queried.
                sSQL.Append(String.Format(", Case When {0} is null Then GETDATE() Else {1} End as End_Date ",
                            schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date), schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date)))

                ' The derived table's rows start from billed assignments and are joined next to
                ' their customer-code associations and customer codes.
                sSQL.Append(String.Format("From {0} ",
                            schBilledAssignment.TableName))

                ' Inner join: an assignment contributes rows only when it has at least one
                ' association, and it contributes one row per association.
                sSQL.Append(String.Format("Join {0} on {1}.{2}={3}.{4} ",
                            schCustCodeAssoc.TableName,
                            schBilledAssignment.TableName, schBilledAssignment.Fn(BilledAssignment.Fields.GUID),
                            schCustCodeAssoc.TableName, schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID)))

                ' Inner join: an association is kept only when its CustomerCodeGUID matches a
                ' billing customer code row.
                sSQL.Append(String.Format("Join {0} on {1}.{2}={3}.{4} ",
                            schBillingCode.TableName,
                            schCustCodeAssoc.TableName, schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID),
                            schBillingCode.TableName, schBillingCode.Fn(BillingCustomerCode.Fields.GUID)))

                ' Only assignments whose Item_Type is 12 can link calls into this view.
                sSQL.Append(String.Format("Where {0}.{1}=12  ",
                            schBilledAssignment.TableName, schBilledAssignment.Fn(BilledAssignment.Fields.Item_Type)))

                ' The parentheses keep the OR inside the AND; without them, rows with ChargeType 3
                ' would pass whatever their Item_Type. The closing parenthesis ends the derived
                ' table and names it sub.
                sSQL.Append(String.Format("and ({0}.{1}=0 or {2}.{3}=3)) sub ",
                            schCustCodeAssoc.TableName, schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.ChargeType), schCustCodeAssoc.TableName, schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.ChargeType)))

                ' A call matches when its Extension equals the assignment's Item_Number_or_Name
                ' and its Call_Date lies within Start_Date and End_Date, bounds included. Calls
                ' with no match are dropped. A call that matches two rows of sub, for example two
                ' customer codes whose ranges overlap, appears once for each match.
                sSQL.Append(String.Format("on {0}.{1}=sub.Item_Number_or_Name and {2}.{3} between sub.Start_Date and sub.End_Date ",
                            schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Extension),
                            schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Call_Date)))

                ' Subscriber main, Site, OrgData
                sSQL.Append(String.Format("left join {0} on {1}.GUID = {2}.{3} ",
                            schSubscriber.TableName,
                            schSubscriber.TableName,
                            schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.SubscriberGUID)))

                ' Left join: a call whose SiteGUID has no Site row is kept, and the Site column
                ' comes back null.
                sSQL.Append(String.Format("left join {0} on {1}.GUID = {2}.{3} ",
                            schSite.TableName,
                            schSite.TableName,
                            schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.SiteGUID)))

                ' No trailing space follows this last join, so any text appended after it must
                ' begin with a space.
                sSQL.Append(String.Format("left join {0} on {1}.GUID = {2}.{3}",
                            schOrgData.TableName,
                            schOrgData.TableName,
                            schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.OrgGUID)))

                Return sSQL.ToString
            End Get
        End Property


        ''' <summary>
        ''' Example: Fn(Fields.Cost) returns "Cost", and Fn(Fields.Cost, True) returns ViewName
        ''' followed by ".Cost". This lines up with GetFields because both take the name from
        ''' Fields.ToString.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                Dim strFN As String = whichField.ToString()
                If includeViewName Then
                    strFN = String.Concat(ViewName, ".", strFN)
                End If
                Return strFN
            End Get
        End Property


        ''' <summary>
        ''' Replaces m_DbFields with a new collection and returns it. Each table name used here must
        ''' be one that CreateViewSelectQueryText joins.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim schCallRecord As New CallRecord
            Dim schBillingCode As New BillingCustomerCode
            Dim schCustCodeAssoc As New CustomerCodeBilledAssignmentAssoc
            Dim schBilledAssignment As New BilledAssignment
            Dim schSubscriber As New SubscriberMain
            Dim schOrgData As New OrgData
            Dim schSite As New Site
            Dim schSwitch As New Switch
            Dim schBilledHistory As New BilledHistory
            Dim schTypeOfService As New TypeOfService
            Dim schBilledAssignmentCallChargeDetail As New BilledAssignmentCallChargeDetail

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.GUID), PortalDynamicCallReport.Fields.GUID.ToString, GetType(Guid)))

            ' "sub" is the derived-table alias written in CreateViewSelectQueryText; renaming it
            ' there means changing these two entries as well.
            m_DbFields.Add(New DBField("sub", schCustCodeAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID), PortalDynamicCallReport.Fields.CustomerCodeGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField("sub", schBillingCode.Fn(BillingCustomerCode.Fields.Customer_Code), PortalDynamicCallReport.Fields.Customer_Code.ToString, GetType(String)))

            ' The entry holds a computed expression rather than a column. The empty table name and
            ' the flag set on the next line stop the builder from adding a table prefix to an
            ' expression whose columns are already qualified.
            Dim SubFirstLast As New DBField(String.Empty, GetSubFirstLastFieldDef(schSubscriber), PortalDynamicCallReport.Fields.Subscriber.ToString, GetType(String))
            SubFirstLast.IncludeTableNameWhenBuildingTextForDbView = False
            m_DbFields.Add(SubFirstLast)

            ' SubscriberGUID is read from SubscriberMain, so it is null when the left join finds
            ' no subscriber. OrgGUID and SiteGUID are read from CallRecord and keep their values
            ' even when no organization or site row matches.
            m_DbFields.Add(New DBField(schSubscriber.TableName, schSubscriber.Fn(SubscriberMain.Fields.GUID), PortalDynamicCallReport.Fields.SubscriberGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.OrgGUID), PortalDynamicCallReport.Fields.OrgGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(schOrgData.TableName, schOrgData.Fn(OrgData.Fields.Organization_Name), PortalDynamicCallReport.Fields.Organization_Name.ToString, GetType(String)))

            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.SiteGUID), PortalDynamicCallReport.Fields.SiteGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(schSite.TableName, schSite.Fn(Site.Fields.Site), PortalDynamicCallReport.Fields.Site.ToString, GetType(String)))

            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Call_Date), PortalDynamicCallReport.Fields.Call_Date.ToString, GetType(Date)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Extension), PortalDynamicCallReport.Fields.Extension.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Call_Type), PortalDynamicCallReport.Fields.Call_Type.ToString, GetType(String)))

            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Country), PortalDynamicCallReport.Fields.Country.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.State), PortalDynamicCallReport.Fields.State.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.City), PortalDynamicCallReport.Fields.City.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Called_Number), PortalDynamicCallReport.Fields.Called_Number.ToString, GetType(String)))
            ' Cost and Duration are both exposed as Double.
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Cost), PortalDynamicCallReport.Fields.Cost.ToString, GetType(Double)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Duration), PortalDynamicCallReport.Fields.Duration.ToString, GetType(Double)))

            Return m_DbFields
        End Function


        ''' <summary>
        ''' Returns SQL expression text, not a value. Each name column is qualified with the
        ''' subscriber table (the True passed to Fn), given an empty-string fallback by
        ''' ReturnIsNull, and then passed through ReturnTrim. The two parts are joined with a single
        ''' space using +.
        ''' </summary>
        Private Function GetSubFirstLastFieldDef(ByVal schSubscriber As SubscriberMain) As String
            Dim strFirstNameFN As String = schSubscriber.Fn(SubscriberMain.Fields.First_Name, True)
            Dim strLastNameFN As String = schSubscriber.Fn(SubscriberMain.Fields.Last_Name, True)

            ' The null fallback matters because + concatenation yields null when either operand is
            ' null. With it, a subscriber with first name Ann and a null last name shows as "Ann "
            ' instead of null.
            Dim strTrimFirst As String = Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnTrim(Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(strFirstNameFN, "''"))
            Dim strTrimLast As String = Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnTrim(Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(strLastNameFN, "''"))

            Dim strFL As String
            strFL = String.Concat(strTrimFirst, " + ' ' + ", strTrimLast)

            Return strFL
        End Function

    End Class


    Partial Public Class PortalCallReport
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Unlike PortalDynamicCallReport there is no billing filter. Every call row remains, and
        ''' left outer joins add subscriber, billing account, organization and site columns, which
        ''' are null where no match exists.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim schCallRecord As New CallRecord
                Dim schBillingAccount As New BillingAccount
                Dim schSubscriberMain As New SubscriberMain
                Dim schOrgData As New OrgData
                Dim schSite As New Site
                Dim sSQL As New System.Text.StringBuilder(1500)

                Dim selectFields = Me.ViewFields

                sSQL.Append(View.CreateSelectClause(selectFields, databaseType))
                ' FROM is appended with no table name of its own, so the join helper below must
                ' supply the CallRecord table.
                sSQL.Append(FROM)

                ' Only this first join passes True; the other three rely on the default, which
                ' matters if these calls are reordered.
                sSQL.Append(Unique.Utilities.ADOMod.SQLLeftOuterJoin(schCallRecord.TableName, _
                                   schCallRecord.Fn(CallRecord.Fields.SubscriberGUID), schSubscriberMain.TableName, schSubscriberMain.Fn(SubscriberMain.Fields.GUID), True))
                ' Joins on CallRecord.BACGUID, which is the source of the Account_Number column in
                ' GetFields.
                sSQL.Append(Unique.Utilities.ADOMod.SQLLeftOuterJoin(schCallRecord.TableName, _
                                   schCallRecord.Fn(CallRecord.Fields.BACGUID), schBillingAccount.TableName, schBillingAccount.Fn(BillingAccount.Fields.GUID)))
                sSQL.Append(Unique.Utilities.ADOMod.SQLLeftOuterJoin(schCallRecord.TableName, _
                                   schCallRecord.Fn(CallRecord.Fields.OrgGUID), schOrgData.TableName, schOrgData.Fn(OrgData.Fields.GUID)))
                sSQL.Append(Unique.Utilities.ADOMod.SQLLeftOuterJoin(schCallRecord.TableName, _
                                   schCallRecord.Fn(CallRecord.Fields.SiteGUID), schSite.TableName, schSite.Fn(Site.Fields.GUID)))

                Return sSQL.ToString
            End Get
        End Property


        ''' <summary>
        ''' Applies the same naming rule as PortalDynamicCallReport.Fn, using this view's Fields
        ''' enum and its ViewName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                Dim strFN As String = whichField.ToString()
                If includeViewName Then
                    strFN = String.Concat(ViewName, ".", strFN)
                End If
                Return strFN
            End Get
        End Property


        ''' <summary>
        ''' Matches the dynamic report's columns except that the customer code pair is replaced by
        ''' BACGUID and Account_Number from the billing account. Each table used here is joined in
        ''' CreateViewSelectQueryText.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim schCallRecord As New CallRecord
            Dim schBillingAccount As New BillingAccount
            Dim schSubscriberMain As New SubscriberMain
            Dim schOrgData As New OrgData
            Dim schSite As New Site
            Dim schSwitch As New Switch
            Dim schBilledHistory As New BilledHistory
            Dim schTypeOfService As New TypeOfService
            Dim schBilledAssignmentCallChargeDetail As New BilledAssignmentCallChargeDetail

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.GUID), PortalCallReport.Fields.GUID.ToString, GetType(Guid)))


            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.BACGUID), PortalCallReport.Fields.BACGUID.ToString, GetType(Guid)))

            ' Null for calls whose BACGUID has no BillingAccount row, because that join is an
            ' outer join.
            m_DbFields.Add(New DBField(schBillingAccount.TableName, schBillingAccount.Fn(BillingAccount.Fields.Account_Number), _
                                       PortalCallReport.Fields.Account_Number.ToString, GetType(String)))

            ' Same computed name expression as the dynamic report, and it is likewise kept free of
            ' a table prefix by the next line.
            Dim SubFirstLast As New DBField(String.Empty, GetSubFirstLastFieldDef(schSubscriberMain), PortalCallReport.Fields.Subscriber.ToString, GetType(String))
            SubFirstLast.IncludeTableNameWhenBuildingTextForDbView = False

            m_DbFields.Add(SubFirstLast)

            m_DbFields.Add(New DBField(schSubscriberMain.TableName, schSubscriberMain.Fn(SubscriberMain.Fields.GUID), PortalCallReport.Fields.SubscriberGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.OrgGUID), PortalCallReport.Fields.OrgGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(schOrgData.TableName, schOrgData.Fn(OrgData.Fields.Organization_Name), PortalCallReport.Fields.Organization_Name.ToString, GetType(String)))

            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.SiteGUID), PortalCallReport.Fields.SiteGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(schSite.TableName, schSite.Fn(Site.Fields.Site), PortalCallReport.Fields.Site.ToString, GetType(String)))

            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Call_Date), PortalCallReport.Fields.Call_Date.ToString, GetType(Date)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Extension), PortalCallReport.Fields.Extension.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Call_Type), PortalCallReport.Fields.Call_Type.ToString, GetType(String)))

            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Country), PortalCallReport.Fields.Country.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.State), PortalCallReport.Fields.State.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.City), PortalCallReport.Fields.City.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Called_Number), PortalCallReport.Fields.Called_Number.ToString, GetType(String)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Cost), PortalCallReport.Fields.Cost.ToString, GetType(Double)))
            m_DbFields.Add(New DBField(schCallRecord.TableName, schCallRecord.Fn(CallRecord.Fields.Duration), PortalCallReport.Fields.Duration.ToString, GetType(Double)))

            Return m_DbFields
        End Function


        Private Function GetSubFirstLastFieldDef(ByVal schSubscriber As SubscriberMain) As String
            Dim strFirstNameFN As String = schSubscriber.Fn(SubscriberMain.Fields.First_Name, True)
            Dim strLastNameFN As String = schSubscriber.Fn(SubscriberMain.Fields.Last_Name, True)

            Dim strTrimFirst As String = Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnTrim(Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(strFirstNameFN, "''"))
            Dim strTrimLast As String = Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnTrim(Unique.CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(strLastNameFN, "''"))

            Dim strFL As String
            strFL = String.Concat(strTrimFirst, " + ' ' + ", strTrimLast)

            Return strFL
        End Function


        ''' <summary>
        ''' Builds the collection on first use and then returns that same instance. It implements
        ''' both DataFields and ViewFields, so both interfaces share one collection.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()

                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' Looks up the entry by the enum member's name, which is the same string GetFields passes
        ''' as each DBField's third argument. Because it calls ViewFields, the collection is built
        ''' first if needed.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As PortalCallReport.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields()

                Return ViewFields(whichField.ToString)
            End Get
        End Property


        ''' <summary>
        ''' Returns the shared view name, so every instance reports the same name. Fn uses it as the
        ''' prefix when includeViewName is True.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class


End Class


End Namespace
