' Builds the SELECT text and column metadata for seven read-only database views. One lists
' trouble-ticket work orders, four read billed history (bill dates, accounts, fiscal years,
' previous payments), one reads payment history, and PortalCallDetail here supplies only its meta
' properties. Each of the other six classes keeps its columns in the m_DbFields collection.
' ViewFields fills it on first use through GetFields, and ViewFieldItem and
' CreateViewSelectQueryText read it from there. CreateViewSelectQueryText hands that collection to
' View.CreateSelectClause and then appends hand-written SQL and joins. The classes inheriting
' BasePortalOrgAggregate leave their FROM clause to CreateFromClause and add any extra joins after
' it.
Option Explicit On
Imports System.Text
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        Partial Public Class PortalTroubleHistoryList
            Implements IClsDatabaseView
            Implements Unique.Utilities.IClsDataDefinition

            ''' <summary>
            ''' Builds a new MetaSchemaProperties on every call and tags it with the BillingAccount
            ''' and Subscribers action classes. Every class below does the same, so a change to one
            ''' list usually means the same change in the others.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.BillingAccount)
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.Subscribers)
                Return MetaSchemaProperties
            End Function

#Region " View Definition "

            ''' <summary>
            ''' Puts the view's SELECT together in four steps: the generated column list, the
            ''' TCOGuid expression, a CASE that turns the numeric status into its enum name, and
            ''' then the join chain rooted at WorkOrderMain with a trouble-ticket filter.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' These table objects are used only for their table names, qualified column
                    ' names and field definitions while the SQL text is built.
                    Dim WorkOrderMain As New WorkOrderMain
                    Dim WorkFlowMain As New WorkFlowMain
                    Dim OrgData As New OrgData
                    Dim Site As New Site
                    Dim Building As New Building
                    Dim SubscriberMain As New SubscriberMain
                    Dim OrgTCOAssoc As New OrgTCOAssoc
                    Dim privateSQLStatement As New StringBuilder(1024)
                    ' Collects the two columns that get hand-written SQL further down. They go to
                    ' CreateSelectClause as its third argument, and the text for both is appended
                    ' after it.
                    Dim privateViewFields As New DBFieldCollection
                    ' ViewFieldItem reads m_DbFields, so calling it here also triggers the lazy
                    ' load through ViewFields if nothing has touched the fields yet.
                    privateViewFields.Add(ViewFieldItem(Fields.TCOGuid))
                    privateViewFields.Add(ViewFieldItem(Fields.Status))

                    ' Whatever CreateSelectClause writes is followed directly by a comma, so the
                    ' hand-written TCOGuid expression must come next as another column.
                    privateSQLStatement.Append(View.CreateSelectClause(ViewFields, databaseType, privateViewFields))
                    privateSQLStatement.Append(",")

                    ' Writes the TCOGuid column straight into the builder, aliased by the enum
                    ' name. The OrgTCOAssoc object passed here is the same table that is
                    ' left-joined below on the work order's organization GUID, so that join must
                    ' stay for any column this expression reads from it.
                    SubscribersTCOResolved.AddTCOGuidResolved(privateSQLStatement, WorkOrderMain.Fn(WorkOrderMain.Fields.TCOGuid, True), Fields.TCOGuid.ToString, OrgTCOAssoc)
                    ' This comma separates the TCOGuid expression from the CASE column that
                    ' follows.
                    privateSQLStatement.Append(",")

                    ' status dependent on order type, need to do this for it to sort and filter correctly
                    privateSQLStatement.Append("CASE ")
                    ' The CASE tests the raw Current_Status column of WorkOrderMain.
                    privateSQLStatement.Append(WorkOrderMain.Fn(WorkOrderMain.Fields.Current_Status))
                    ' Loops over every position in WorkOrderMain.CurrentStatus. The WHEN number is
                    ' the position index, not the member's underlying value, so the mapping
                    ' matches stored numbers only while the enum values run 0, 1, 2 and so on with
                    ' no gaps.
                    For index As Integer = 0 To [Enum].GetValues(GetType(WorkOrderMain.CurrentStatus)).Length - 1
                        ' Example: with three members the text becomes "CASE <status column> when
                        ' 0 then '<first name>' when 1 then '<second name>' when 2 then '<third
                        ' name>' END AS Status". A stored number outside that range falls through
                        ' to NULL, because the CASE has no ELSE.
                        privateSQLStatement.Append(" when ")
                        privateSQLStatement.Append(index.ToString)
                        privateSQLStatement.Append(" then ")
                        privateSQLStatement.Append("'")
                        ' The member name goes in as a quoted string literal. Enum member names
                        ' cannot contain a quote character, so the literal needs no escaping.
                        privateSQLStatement.Append([Enum].GetValues(GetType(WorkOrderMain.CurrentStatus)).GetValue(index).ToString)
                        privateSQLStatement.Append("'")
                    Next

                    ' The alias is the enum name, which makes the sortable, filterable text column
                    ' appear under the same Status name that the field collection uses.
                    privateSQLStatement.Append(" END AS ")
                    privateSQLStatement.Append(Fields.Status.ToString)
                    'get the table
                    privateSQLStatement.Append(FROM)
                    ' The first join starts at WorkOrderMain and keeps work orders even when no
                    ' organization matches. Only this call passes True as the final flag; every
                    ' later join passes False and hangs off the same WorkOrderMain base.
                    privateSQLStatement.Append(ADOMod.SQLLeftOuterJoin(WorkOrderMain.TableName, WorkOrderMain.Fn(WorkOrderMain.Fields.OrganizationGUID), OrgData.TableName, OrgData.Fn(OrgData.Fields.GUID), True))

                    ' This left join supplies OrgTCOAssoc for the TCOGuid expression. If an
                    ' organization has more than one association row, its work orders repeat once
                    ' per row.
                    privateSQLStatement.Append(ADOMod.SQLLeftOuterJoin(WorkOrderMain.TableName, WorkOrderMain.Fn(WorkOrderMain.Fields.OrganizationGUID), OrgTCOAssoc.TableName, OrgTCOAssoc.Fn(OrgTCOAssoc.Fields.OrgGUID), False))
                    ' An inner join, so a work order without a matching site row drops out of the
                    ' view entirely.
                    privateSQLStatement.Append(ADOMod.SQLInnerJoin(WorkOrderMain.TableName, WorkOrderMain.Fn(WorkOrderMain.Fields.SiteGUID), Site.TableName, Site.Fn(Site.Fields.GUID), False))

                    ' Also an inner join: a work order needs a matching workflow to appear at all.
                    privateSQLStatement.Append(ADOMod.SQLInnerJoin(WorkOrderMain.TableName, WorkOrderMain.Fn(WorkOrderMain.Fields.WorkFlowGUID), WorkFlowMain.TableName, WorkFlowMain.Fn(WorkFlowMain.Fields.GUID), False))

                    ' Building and subscriber are left joins. A missing building or reporting
                    ' subscriber keeps the row and leaves Building or Reported_By as NULL.
                    privateSQLStatement.Append(ADOMod.SQLLeftOuterJoin(WorkOrderMain.TableName, WorkOrderMain.Fn(WorkOrderMain.Fields.BuildingGUID), Building.TableName, Building.Fn(Building.Fields.GUID), False))
                    privateSQLStatement.Append(ADOMod.SQLLeftOuterJoin(WorkOrderMain.TableName, WorkOrderMain.Fn(WorkOrderMain.Fields.SubscriberGUID), SubscriberMain.TableName, SubscriberMain.Fn(SubscriberMain.Fields.GUID), False))
                    privateSQLStatement.Append(WHERE)
                    ' The filter uses the view-qualified IsTroubleTicket column. Any nonzero value
                    ' counts as a trouble ticket, and a NULL fails the comparison, so that row is
                    ' excluded.
                    privateSQLStatement.Append(WorkOrderMain.Fn(WorkOrderMain.Fields.IsTroubleTicket, True))
                    privateSQLStatement.Append(" <> 0 ")

                    Return privateSQLStatement.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the column name for a Fields member, optionally prefixed with a literal view
            ''' name. For example, Fn(Fields.Status) gives "Status", and Fn(Fields.Status, True)
            ''' gives "PortalTroubleHistoryList.Status". The prefix is a fixed string and does not
            ''' read ViewName, so renaming the view also means changing this literal.
            ''' </summary>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get

                    If includeViewName Then
                        Return "PortalTroubleHistoryList." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Unlike the other classes, this GetFields writes straight into m_DbFields. Calling it
            ''' again throws away the cached collection and replaces it with a fresh one.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim WorkOrderMain As New WorkOrderMain
                Dim WorkFlowMain As New WorkFlowMain
                Dim OrgData As New OrgData
                Dim Site As New Site
                Dim SubscriberMain As New SubscriberMain
                Dim Building As New Building
                m_DbFields = New DBFieldCollection
                ' Each Add takes the source table's field definition plus an alias. The alias is
                ' the Fields member's name, which is also the key ViewFieldItem looks up.
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.GUID), Fields.GUID.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Order_Number), Fields.Order_Number.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Close_Date), Fields.Close_date.ToString)
                m_DbFields.Add(OrgData.DBFieldItem(OrgData.Fields.Organization_Name), Fields.Organization.ToString)
                m_DbFields.Add(Site.DBFieldItem(Site.Fields.Site), Fields.Site.ToString)
                ' Status maps to the raw Current_Status column. That entry is what
                ' ViewFieldItem(Fields.Status) returns when CreateViewSelectQueryText lists it for
                ' the hand-written CASE.
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Current_Status), Fields.Status.ToString)
                ' Reported_By takes the subscriber's user name from the left-joined
                ' SubscriberMain, so it is NULL when the work order has no subscriber.
                m_DbFields.Add(SubscriberMain.DBFieldItem(SubscriberMain.Fields.User_Name), Fields.Reported_By.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Open_Date), Fields.Open_Date.ToString)
                m_DbFields.Add(Building.DBFieldItem(Building.Fields.Building_Name), Fields.Building.ToString)
                m_DbFields.Add(WorkFlowMain.DBFieldItem(WorkFlowMain.Fields.WorkFlow_Name), Fields.WorkFlow_Name.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Description), Fields.Trouble_Description.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                ' Like Status, this entry is picked out in CreateViewSelectQueryText so that its
                ' text can come from AddTCOGuidResolved instead.
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.TCOGuid), Fields.TCOGuid.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Contact_Name), Fields.Contact_Name.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Contact_Phone), Fields.Contact_Phone.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Portal_Request), Fields.Portal_Request.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.SiteGUID), Fields.SiteGUID.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.OrganizationGUID), Fields.OrgGUID.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.AccountGUID), Fields.BillingAccountGUID.ToString)
                m_DbFields.Add(WorkOrderMain.DBFieldItem(WorkOrderMain.Fields.Portal_Created_By_Subscriber_GUID), Fields.PortalCreatedByUserGUID.ToString)


                Return m_DbFields
            End Function
            ''' <summary>
            ''' Fills the column collection on first read and reuses it afterwards. It backs both
            ''' interfaces' field lists.
            ''' </summary>
            ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' In this class GetFields has already stored the new collection in m_DbFields,
                    ' so the assignment stores the same reference again.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Looks up one column by the Fields member's name. The keys are the aliases given in
            ''' GetFields, so only members that were added there have an entry.
            ''' </summary>
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Reading ViewFields loads the collection when it is still Nothing. Its getter
                    ' sets m_DbFields itself, so the assignment holds the same object.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Returns ViewNameShared for both the data-definition and the database-view
            ''' interfaces.
            ''' </summary>
            ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region
            ''' <summary>
            ''' Member names become column aliases and collection keys through ToString. Renaming a
            ''' member renames the view's output column and breaks lookups that use the old name.
            ''' </summary>
            Public Enum Fields
                TCOGuid
                Status
                GUID
                Order_Number
                Close_date
                Organization
                Site
                Reported_By
                Open_Date
                Building
                WorkFlow_Name
                Trouble_Description
                SubscriberGUID
                Contact_Name
                Contact_Phone
                Portal_Request
                SiteGUID
                OrgGUID
                BillingAccountGUID
                PortalCreatedByUserGUID
                TroubleId
                LastUpdateDate
                TroubleName
                TroubleCategory
                TroubleStatus
                OpenDate
                LastUpdateUsersName
                LastUpdatedAction
                ClosedDate
                ClosedCode
                ClosingCode
                CreationDate
            End Enum
        End Class
        Partial Public Class PortalBilledDateOrgAggregate
            Inherits BasePortalOrgAggregate
            Implements IClsDatabaseView
            Implements Unique.Utilities.IClsDataDefinition

            ''' <summary>
            ''' The same two action classes as the other views in this group.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.BillingAccount)
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.Subscribers)
                Return MetaSchemaProperties
            End Function

#Region " View Definition "

            ''' <summary>
            ''' Selects the stored bill-from date and subscriber, plus two date columns turned into
            ''' text, then leaves the FROM clause to the inherited CreateFromClause.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim BilledHistory As New BilledHistory
                    Dim privateSQLStatement As New StringBuilder(1024)
                    ' From_Date and To_Date are handed over separately so that their text can be
                    ' written below from BilledHistory's date columns.
                    Dim privateViewFields As New DBFieldCollection
                    privateViewFields.Add(ViewFieldItem(Fields.From_Date))
                    privateViewFields.Add(ViewFieldItem(Fields.To_Date))
                    ' The two trailing arguments, True and False, are passed only in this class.
                    ' The fifth argument is True here, just as in the fiscal-year,
                    ' previous-payment and payment views.
                    privateSQLStatement.Append(View.CreateSelectClause(ViewFields, databaseType, privateViewFields, Nothing, True, False))
                    'add bill from date 
                    privateSQLStatement.Append(",")
                    ' Converts the view-qualified Bill_From_Date to a text column, aliased by
                    ' Fn(Fields.From_Date), which gives "From_Date". The raw Bill_From_Date column
                    ' is still selected alongside it through the field collection.
                    privateSQLStatement.Append(ADOMod.CreateViewFieldDateAsString(BilledHistory.Fn(BilledHistory.Fields.Bill_From_Date, True), Fn(Fields.From_Date)))
                    'add bill to date 
                    privateSQLStatement.Append(",")
                    ' To_Date comes from Bill_To_Date in the same way. Bill_To_Date itself is not
                    ' in this view's field collection; it is read here by its qualified name.
                    privateSQLStatement.Append(ADOMod.CreateViewFieldDateAsString(BilledHistory.Fn(BilledHistory.Fields.Bill_To_Date, True), Fn(Fields.To_Date)))


                    ' The generated columns refer to BilledHistory and TCOSubscribers, so they
                    ' resolve only if the FROM text written by CreateFromClause brings in both
                    ' tables.
                    CreateFromClause(privateSQLStatement)

                    Return privateSQLStatement.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns "From_Date", or "PortalBilledDateOrgAggregate.From_Date" when
            ''' includeViewName is True. The same pattern holds for every member.
            ''' </summary>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get

                    If includeViewName Then
                        Return "PortalBilledDateOrgAggregate." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds a new collection on every call. Only ViewFields stores the result in
            ''' m_DbFields.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim privateFields As New DBFieldCollection
                Dim BilledHistory As New BilledHistory
                Dim TCOSubscribers As New TCOSubscribers
                ' From_Date and To_Date have no source table or column (both strings are empty)
                ' and are typed String, which matches the converted text written in
                ' CreateViewSelectQueryText.
                privateFields.Add(New DBField(String.Empty, String.Empty, Fields.From_Date.ToString, GetType(String)))
                privateFields.Add(New DBField(String.Empty, String.Empty, Fields.To_Date.ToString, GetType(String)))
                ' Stored under the alias Bill_From_Date, so ViewFieldItem(Fields.Bill_From_Date)
                ' finds it.
                privateFields.Add(BilledHistory.DBFieldItem(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)
                privateFields.Add(TCOSubscribers.DBFieldItem(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                Return privateFields
            End Function

            ''' <summary>
            ''' Loads the collection through GetFields the first time and returns the cached one
            ''' after that.
            ''' </summary>
            ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Same lookup as in the other views, keyed by the Fields member's name.
            ''' </summary>
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


#End Region
            ''' <summary>
            ''' From_Date, To_Date, Bill_From_Date and SubscriberGUID are the only members with
            ''' entries in this view's collection.
            ''' </summary>
            Public Enum Fields
                From_Date
                To_Date
                Bill_From_Date
                SubscriberGUID
                BilledHistoryMaxFromDate
                AccountNumber
                GUID
            End Enum
        End Class
        Partial Public Class PortalAccountsForBilledHistory
            Inherits BasePortalOrgAggregate
            Implements IClsDatabaseView
            Implements Unique.Utilities.IClsDataDefinition

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.BillingAccount)
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.Subscribers)
                Return MetaSchemaProperties
            End Function

#Region " View Definition "

            ''' <summary>
            ''' The simplest of these views: CreateSelectClause gets only the field collection and
            ''' database type, with no hand-written columns, and CreateFromClause then writes the
            ''' FROM clause.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim privateSQLStatement As New StringBuilder(1024)

                    privateSQLStatement.Append(View.CreateSelectClause(ViewFields, databaseType))

                    ' The columns come from BilledHistory, BillingAccount and TCOSubscribers, so
                    ' the FROM text written here has to join all three.
                    CreateFromClause(privateSQLStatement)

                    Return privateSQLStatement.ToString
                End Get
            End Property

            ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get

                    If includeViewName Then
                        Return "PortalAccountsForBilledHistory." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The BilledHistory GUID is exposed under the alias BilledHistoryGUID, not GUID.
            ''' ViewFieldItem(Fields.BilledHistoryGUID) finds it, while Fields.GUID has no entry.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim privateFields As New DBFieldCollection
                Dim BilledHistory As New BilledHistory
                Dim BillingAccount As New BillingAccount
                Dim TCOSubscribers As New TCOSubscribers
                privateFields.Add(BilledHistory.DBFieldItem(BilledHistory.Fields.GUID), Fields.BilledHistoryGUID.ToString)
                ' The account number comes from BillingAccount and is aliased AccountNumber, with
                ' no underscore, unlike PortalPaymentHistory's Account_Number.
                privateFields.Add(BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.AccountNumber.ToString)
                privateFields.Add(TCOSubscribers.DBFieldItem(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                privateFields.Add(BilledHistory.DBFieldItem(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)
                privateFields.Add(BilledHistory.DBFieldItem(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString)


                Return privateFields
            End Function

            ''' <summary>
            ''' Cached on first read, like the other views.
            ''' </summary>
            ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Reading ViewFields loads m_DbFields on first use, after which the alias lookup runs
            ''' against it.
            ''' </summary>
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


#End Region
            ''' <summary>
            ''' Members with a collection entry are BilledHistoryGUID, AccountNumber,
            ''' SubscriberGUID, Bill_From_Date and Bill_To_Date.
            ''' </summary>
            Public Enum Fields
                BilledHistoryGUID
                AccountNumber
                SubscriberGUID
                Bill_From_Date
                Bill_To_Date
                GUID
                InvoiceBillFromDate
                InvoiceBillToDate
            End Enum
        End Class
        Partial Public Class PortalFiscalYearForBilledHistory
            Inherits BasePortalOrgAggregate
            Implements IClsDatabaseView
            Implements Unique.Utilities.IClsDataDefinition

            ''' <summary>
            ''' Same tagging as the sibling billed-history views.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.BillingAccount)
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.Subscribers)
                Return MetaSchemaProperties
            End Function

#Region " View Definition "

            ''' <summary>
            ''' Selects the fiscal year and subscriber over the inherited FROM clause. The only
            ''' extra argument passed to CreateSelectClause is True in the fifth position.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim privateSQLStatement As New StringBuilder(1024)

                    privateSQLStatement.Append(View.CreateSelectClause(ViewFields, databaseType, , , True))

                    CreateFromClause(privateSQLStatement)

                    Return privateSQLStatement.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the bare member name, or that name after the literal prefix
            ''' "PortalFiscalYearForBillHistory." when includeViewName is True.
            ''' </summary>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get

                    If includeViewName Then
                        Return "PortalFiscalYearForBillHistory." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Only two columns are defined: Fiscal_Year from BilledHistory and SubscriberGUID from
            ''' TCOSubscribers. The BillingAccount object built here contributes no field.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim privateFields As New DBFieldCollection
                Dim BilledHistory As New BilledHistory
                Dim BillingAccount As New BillingAccount
                Dim TCOSubscribers As New TCOSubscribers
                privateFields.Add(BilledHistory.DBFieldItem(BilledHistory.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString)
                privateFields.Add(TCOSubscribers.DBFieldItem(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                Return privateFields
            End Function

            ''' <summary>
            ''' Lazily caches the two-column collection.
            ''' </summary>
            ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks up Fiscal_Year or SubscriberGUID by name. The FiscalYear member, without an
            ''' underscore, is a different key.
            ''' </summary>
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


#End Region
            ''' <summary>
            ''' Fiscal_Year and FiscalYear are separate members with separate names. Only
            ''' Fiscal_Year has a collection entry.
            ''' </summary>
            Public Enum Fields
                Fiscal_Year
                SubscriberGUID
                FiscalYear
            End Enum
        End Class
        Partial Public Class PortalPrevPaymentsBilledHistory
            Inherits BasePortalOrgAggregate
            Implements IClsDatabaseView
            Implements Unique.Utilities.IClsDataDefinition

            ''' <summary>
            ''' Same tagging as the other views.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.BillingAccount)
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.Subscribers)
                Return MetaSchemaProperties
            End Function

#Region " View Definition "

            ''' <summary>
            ''' Builds the same kind of select as the fiscal-year view, then adds one join from
            ''' BilledHistory to BillingAccountFunding after the inherited FROM clause.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim BilledHistory As New BilledHistory
                    Dim BillingAccountFunding As New BillingAccountFunding
                    Dim privateSQLStatement As New StringBuilder(1024)

                    privateSQLStatement.Append(View.CreateSelectClause(ViewFields, databaseType, , , True))

                    ' The join appended next refers to BilledHistory by table name, so it is valid
                    ' only if the text written by CreateFromClause already includes that table.
                    CreateFromClause(privateSQLStatement)
                    ' An inner join on the funding row's BilledHistoryGUID. A bill with no funding
                    ' rows is dropped, and a bill with several funding rows repeats once per row.
                    ' Unlike the trouble-list joins, this call passes no final flag.
                    privateSQLStatement.Append(ADOMod.SQLInnerJoin(BilledHistory.TableName, BilledHistory.Fn(BilledHistory.Fields.GUID), BillingAccountFunding.TableName, BillingAccountFunding.Fn(BillingAccountFunding.Fields.BilledHistoryGUID)))
                    Return privateSQLStatement.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the bare name, or that name after the literal prefix
            ''' "PortalPrevPaymentBilledHistory." when includeViewName is True.
            ''' </summary>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get

                    If includeViewName Then
                        Return "PortalPrevPaymentBilledHistory." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Payment columns come from BillingAccountFunding, the bill date from BilledHistory
            ''' and the subscriber from TCOSubscribers, so all three tables must be present in the
            ''' FROM and join text.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim privateFields As New DBFieldCollection
                Dim BilledHistory As New BilledHistory
                Dim TCOSubscribers As New TCOSubscribers
                Dim BillingAccountFunding As New BillingAccountFunding
                privateFields.Add(BillingAccountFunding.DBFieldItem(BillingAccountFunding.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
                privateFields.Add(BillingAccountFunding.DBFieldItem(BillingAccountFunding.Fields.Received_Date), Fields.Received_Date.ToString)
                ' Net_Payment is published as Amount_Received, so callers see only the alias.
                privateFields.Add(BillingAccountFunding.DBFieldItem(BillingAccountFunding.Fields.Net_Payment), Fields.Amount_Received.ToString)
                privateFields.Add(BilledHistory.DBFieldItem(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)
                privateFields.Add(TCOSubscribers.DBFieldItem(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                Return privateFields
            End Function

            ''' <summary>
            ''' Cached after the first read, like the sibling classes.
            ''' </summary>
            ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Keys are the aliases from GetFields. AmountPaid and PaymentDate have no entries,
            ''' because the funding amount and date were added as Amount_Received and Received_Date.
            ''' </summary>
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


#End Region
            ''' <summary>
            ''' Only the first five members are backed by entries in this view's collection.
            ''' </summary>
            Public Enum Fields
                BillingAccountGUID
                Received_Date
                Amount_Received
                Bill_From_Date
                SubscriberGUID
                AmountPaid
                PaidAccountNumber
                PaymentDate
                PaidSubscriberGUID
                BillServicePeriodStart
            End Enum
        End Class
        Partial Public Class PortalPaymentHistory
            Inherits BasePortalOrgAggregate
            Implements IClsDatabaseView
            Implements Unique.Utilities.IClsDataDefinition

            ''' <summary>
            ''' Tagged with the BillingAccount and Subscribers action classes, like the rest.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.BillingAccount)
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.Subscribers)
                Return MetaSchemaProperties
            End Function

#Region " View Definition "

            ''' <summary>
            ''' Builds on the inherited FROM clause with an inner join to the funding rows and a
            ''' left join to their payment type.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim BilledHistory As New BilledHistory
                    Dim BillingAccountFunding As New BillingAccountFunding
                    Dim BillingAccountFundingType As New BillingAccountFundingType
                    Dim privateSQLStatement As New StringBuilder(1024)

                    privateSQLStatement.Append(View.CreateSelectClause(ViewFields, databaseType, , , True))

                    CreateFromClause(privateSQLStatement)
                    ' This inner join keeps only bills that have funding rows and produces one row
                    ' per payment.
                    privateSQLStatement.Append(ADOMod.SQLInnerJoin(BilledHistory.TableName, BilledHistory.Fn(BilledHistory.Fields.GUID), BillingAccountFunding.TableName, BillingAccountFunding.Fn(BillingAccountFunding.Fields.BilledHistoryGUID)))
                    ' A left join, so a payment whose Payment_Type_GUID has no matching type row
                    ' still appears, with Payment_Type as NULL.
                    privateSQLStatement.Append(ADOMod.SQLLeftOuterJoin(BillingAccountFunding.TableName, BillingAccountFunding.Fn(BillingAccountFunding.Fields.Payment_Type_GUID), BillingAccountFundingType.TableName, BillingAccountFundingType.Fn(BillingAccountFundingType.Fields.GUID)))
                    Return privateSQLStatement.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns "Received_Date", for example, or "PortalPaymentHistory.Received_Date" when
            ''' includeViewName is True.
            ''' </summary>
            ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get

                    If includeViewName Then
                        Return "PortalPaymentHistory." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The row identity is the funding row's GUID, exposed as GUID. The other columns come
            ''' from BillingAccount, the funding type, TCOSubscribers and BilledHistory.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim privateFields As New DBFieldCollection
                Dim BilledHistory As New BilledHistory
                Dim BillingAccount As New BillingAccount
                Dim TCOSubscribers As New TCOSubscribers
                Dim BillingAccountFunding As New BillingAccountFunding
                Dim BillingAccountFundingType As New BillingAccountFundingType
                privateFields.Add(BillingAccountFunding.DBFieldItem(BillingAccountFunding.Fields.GUID), Fields.GUID.ToString)
                privateFields.Add(BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
                ' Payment_or_Funding_Type comes from the left-joined type table and is published
                ' as Payment_Type.
                privateFields.Add(BillingAccountFundingType.DBFieldItem(BillingAccountFundingType.Fields.Payment_or_Funding_Type), Fields.Payment_Type.ToString)
                privateFields.Add(BillingAccountFunding.DBFieldItem(BillingAccountFunding.Fields.Received_Date), Fields.Received_Date.ToString)
                ' Net_Payment is aliased Amount_Received here too, matching the previous-payments
                ' view.
                privateFields.Add(BillingAccountFunding.DBFieldItem(BillingAccountFunding.Fields.Net_Payment), Fields.Amount_Received.ToString)
                privateFields.Add(BillingAccountFunding.DBFieldItem(BillingAccountFunding.Fields.Check_Number), Fields.Check_Number.ToString)
                privateFields.Add(TCOSubscribers.DBFieldItem(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                ' The fiscal year is taken from the bill the payment is joined to, not from the
                ' funding row.
                privateFields.Add(BilledHistory.DBFieldItem(BilledHistory.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString)
                Return privateFields
            End Function

            ''' <summary>
            ''' Filled from GetFields once and then reused.
            ''' </summary>
            ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Alias lookup as in the other views. ActivityDescription, StartDate and Interest have
            ''' no entries here.
            ''' </summary>
            ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


#End Region
            ''' <summary>
            ''' The first eight members match the aliases added in GetFields, in the same order.
            ''' </summary>
            Public Enum Fields
                GUID
                Account_Number
                Payment_Type
                Received_Date
                Amount_Received
                Check_Number
                SubscriberGUID
                Fiscal_Year
                ActivityDescription
                StartDate
                Interest
            End Enum
        End Class
        Partial Public Class PortalCallDetail
            Implements IClsDatabaseView
            Implements Unique.Utilities.IClsDataDefinition



            ''' <summary>
            ''' Returns a new MetaSchemaProperties tagged with the same two action classes as the
            ''' views above.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.BillingAccount)
                MetaSchemaProperties.ActionClass.Add(ReadOnlyFields.ActionClassEnum.Subscribers)
                Return MetaSchemaProperties
            End Function
        End Class
    End Class
End Namespace
