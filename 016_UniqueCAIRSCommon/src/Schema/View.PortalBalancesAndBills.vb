' Defines the portal's billing views as schema classes. Each class supplies a view name, a field
' collection and the SELECT text used to create the view. GetFields builds the DBFieldCollection,
' ViewFields caches it in m_DbFields on first use, and the item lookups read single columns from
' that cache by enum name. CreateViewSelectQueryText passes the same collection to
' CreateSelectClause and then appends FROM and the join text. PortalBalanceCombined reads
' BilledHistory alone; PortalBillCombinedSummary and PortalBalanceCombinedDetail join it to
' billing accounts and certification rows; PortalConsolidatedCharges and
' PortalConsolidatedBillDate build on those views and on AccountConsolidatedList. An enum member's
' name is both the lookup key in the collection and the string Fn returns.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
  Partial Public Class View

#Region "Portal views"

#Region "PortalBillLastDueDate"

    Partial Public Class PortalBillLastDueDate
      Implements IClsDatabaseView, IClsDataDefinition

#Region "ViewName properties"

      ''' <summary>
      ''' One property implements the view-name member of both interfaces by returning the shared
      ''' name, so every instance reports the same name.
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

#End Region

    End Class 'PortalBillLastDueDate

#End Region

#Region "PortalBalanceCombined"

    Partial Public Class PortalBalanceCombined
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Defines any metadata properties.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        ' Tags the view with two action class names; each portal view below that defines
        ' GetMetaProperties registers this same pair.
        Dim sProperties As MetaSchemaProperties = New MetaSchemaProperties
        sProperties.ActionClass.Add("BillingAccount")
        sProperties.ActionClass.Add("Subscribers")
        Return sProperties
      End Function

#Region "CreateView"

      ''' <summary>
      ''' Produces a plain SELECT of every ViewFields column from the BilledHistory table, with no
      ''' join, WHERE or GROUP BY. Statement_Balance, the one column GetFields adds, must therefore
      ''' be computable from BilledHistory alone, since no other table is named here.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim SbSqlString As New System.Text.StringBuilder(1024)
          SbSqlString.Append(CreateSelectClause(ViewFields, databaseType))
          SbSqlString.Append(FROM)

          ' The BilledHistory instance is created only to read its TableName for the FROM clause.
          Dim BilledHistoryNames As New BilledHistory
          SbSqlString.Append(BilledHistoryNames.TableName)

          Return SbSqlString.ToString()
        End Get
      End Property

#End Region

#Region "Column property names"

      ''' <summary>
      ''' Returns the bare field name, or the view-qualified form when includeViewName is True. For
      ''' example, Fn(BilledHistory.Fields.Due_Date, True) gives ViewName &amp; ".Due_Date". The
      ''' BilledHistory enum applies because GetFields keeps that table's columns under their own
      ''' names.
      ''' </summary>
      Public Overloads ReadOnly Property Fn(ByVal whichField As BilledHistory.Fields, _
                                            Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return ViewName & "." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If
        End Get
      End Property

#End Region

#Region "DB Field properties"

      ''' <summary>
      ''' Starts from the full BilledHistory field set supplied by BillingFieldHelper. It then
      ''' appends the computed statement balance under the name Statement_Balance, which is the key
      ''' that AdditionalViewFieldItem and FnAdditional use.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection

        Dim billingFields As New BillingFieldHelper
        Dim GridFields As DBFieldCollection = billingFields.SchHistory.DBFields()

        GridFields.Add(billingFields.CreateTotalStatementBalanceField(AdditionalFields.Statement_Balance.ToString))

        Return GridFields

      End Function

      ''' <summary>
      ''' Builds the collection on first use and returns the same cached instance on every later
      ''' call. The SELECT text, ViewFieldItem and AdditionalViewFieldItem all read from this one
      ''' collection.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Looks a column up by the enum member's name, so
      ''' ViewFieldItem(BilledHistory.Fields.Payment) returns the field stored under "Payment".
      ''' Going through ViewFields ensures the cache is filled before the lookup.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledHistory.Fields) As DBField
        Get
          ' If the m_DbFields is nothing then create the collection.
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString())
        End Get
      End Property

#Region "View Additional Field Properties"

      ''' <summary>
      ''' Performs the same lookup as ViewFieldItem but is keyed by AdditionalFields, for columns
      ''' that BilledHistory does not have, such as Statement_Balance.
      ''' </summary>
      Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As PortalBalanceCombined.AdditionalFields) As DBField
        Get
          'If the m_dbFields is nothing then create the collection.
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString())
        End Get
      End Property

      ''' <summary>
      ''' Returns only the enum name with no view prefix; the extra columns have no qualified form.
      ''' </summary>
      Public ReadOnly Property FnAdditional(ByVal whichField As PortalBalanceCombined.AdditionalFields) As String
        Get
          Return whichField.ToString()
        End Get
      End Property

#End Region

#End Region

#Region "ViewName properties"

      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

#End Region

    End Class 'Partial Class PortalBalanceCombined (PortalBalanceCombined)

#End Region

#Region "PortalBillCombinedSummary"

    Partial Public Class PortalBillCombinedSummary
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Defines any metadata properties.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim sProperties As MetaSchemaProperties = New MetaSchemaProperties
        sProperties.ActionClass.Add("BillingAccount")
        sProperties.ActionClass.Add("Subscribers")
        Return sProperties
      End Function

#Region "CreateView"

      ''' <summary>
      ''' Builds an aggregated SELECT. BilledHistory is inner-joined to BillingAccount, so bills
      ''' without a matching account are dropped. It is then left-joined to the certification
      ''' association, so uncertified bills still count toward the totals. CreateGroupByClause
      ''' receives the same ViewFields collection, so the grouping follows whatever aggregates
      ''' GetFields assigns.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          ' These instances are created only for their table names and the field names used in the
          ' join conditions.
          Dim history As New BilledHistory
          Dim billingCertifyAssoc As New BilledHistoryCertifyAssoc
          Dim account As New BillingAccount

          Dim SbSqlString As New Text.StringBuilder(1024)

          ' No where clause
          SbSqlString.Append(CreateSelectClause(ViewFields, databaseType))

          SbSqlString.Append(FROM)
          SbSqlString.Append(SQLInnerJoin(history.TableName, history.Fn(BilledHistory.Fields.BillingAccountGUID), account.TableName, account.Fn(BillingAccount.Fields.GUID), True))
          SbSqlString.Append(SQLLeftOuterJoin(history.TableName, history.Fn(BilledHistory.Fields.GUID), billingCertifyAssoc.TableName, billingCertifyAssoc.Fn(BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID)))

          SbSqlString.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))


          Return SbSqlString.ToString()
        End Get
      End Property

#End Region

#Region "Column property names"

      ''' <summary>
      ''' The names returned here are this view's own aliases: Fn(Fields.Total_Charges) gives
      ''' "Total_Charges", and Fn(Fields.Total_Bills_Sent, True) gives ViewName &amp;
      ''' ".Total_Bills_Sent".
      ''' </summary>
      Public Overloads ReadOnly Property Fn(ByVal whichField As PortalBillCombinedSummary.Fields, _
                                            Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return ViewName & "." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If
        End Get
      End Property

#End Region

#Region "DB Field properties"

      ''' <summary>
      ''' Each Add takes a source column, the alias it gets in this view and an aggregate. MIN
      ''' applies to the bill dates and account type, COUNT to the bill and certification
      ''' identifiers, and SUM to the charge, payment and adjustment amounts. Take a group of three
      ''' bills, two of which have one certification row each. Total_Bills_Sent counts 3 GUIDs,
      ''' while Total_Bills_Certified counts 2 BillCertifyGUID values, because the left join leaves
      ''' that column null for the third bill and a SQL COUNT over a column skips nulls.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim Result As New DBFieldCollection

        Dim billingFields As New BillingFieldHelper
        Dim billingCertifyAssoc As New BilledHistoryCertifyAssoc
        Dim account As New BillingAccount

        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Bill_From_Date), PortalBillCombinedSummary.Fields.Bill_From_Date.ToString(), DBField.SqlAggregateType.MIN)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Bill_To_Date), PortalBillCombinedSummary.Fields.Bill_To_Date.ToString(), DBField.SqlAggregateType.MIN)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.GUID), PortalBillCombinedSummary.Fields.Total_Bills_Sent.ToString(), DBField.SqlAggregateType.COUNT)
        Result.Add(billingCertifyAssoc(BilledHistoryCertifyAssoc.Fields.BillCertifyGUID), PortalBillCombinedSummary.Fields.Total_Bills_Certified.ToString(), DBField.SqlAggregateType.COUNT)
        Result.Add(account.DBFieldItem(BillingAccount.Fields.Account_Type), PortalBillCombinedSummary.Fields.Account_Type.ToString(), DBField.SqlAggregateType.MIN)
        ' The combined non-mission and mission totals come from helper-built fields rather than
        ' single BilledHistory columns. Each is summed next to its one-time, recurring and call
        ' parts.
        Result.Add(billingFields.CreateNonMissionChargeField(), PortalBillCombinedSummary.Fields.Non_Mission_Funded_Charges.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge), PortalBillCombinedSummary.Fields.Non_Mission_Funded_OneTime_Charge.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge), PortalBillCombinedSummary.Fields.Non_Mission_Funded_Recurring_Charge.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Non_Mission_Funded_Call_Charge), PortalBillCombinedSummary.Fields.Non_Mission_Funded_Call_Charge.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.CreateReimburableChargeField(), PortalBillCombinedSummary.Fields.Mission_Funded_Charges.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Mission_Funded_OneTime_Charge), PortalBillCombinedSummary.Fields.Mission_Funded_OneTime_Charge.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Mission_Funded_Recurring_Charge), PortalBillCombinedSummary.Fields.Mission_Funded_Recurring_Charge.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Mission_Funded_Call_Charge), PortalBillCombinedSummary.Fields.Mission_Funded_Call_Charge.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Payment), PortalBillCombinedSummary.Fields.Total_Payment.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Adjustment_Charge), PortalBillCombinedSummary.Fields.Total_Adjustment_Charge.ToString(), DBField.SqlAggregateType.SUM)
        ' Total_Charges likewise sums a helper-built grand-total field, alongside the per-kind
        ' totals taken directly from BilledHistory.
        Result.Add(billingFields.CreateGrandTotalChargeField(), PortalBillCombinedSummary.Fields.Total_Charges.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Total_OneTime_Charge), PortalBillCombinedSummary.Fields.Total_OneTime_Charge.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Total_Recurring_Charge), PortalBillCombinedSummary.Fields.Total_Recurring_Charge.ToString(), DBField.SqlAggregateType.SUM)
        Result.Add(billingFields.SchHistory(BilledHistory.Fields.Total_Call_Charge), PortalBillCombinedSummary.Fields.Total_Call_Charge.ToString(), DBField.SqlAggregateType.SUM)

        Return Result

      End Function

      ''' <summary>
      ''' Fills the aggregated field list once and then returns the cached collection.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Looks up the cached collection by the enum member's name.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledHistory.Fields) As DBField
        Get
          ' If the m_DbFields is nothing then create the collection.
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString())
        End Get
      End Property

#End Region

#Region "ViewName properties"

      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

#End Region

    End Class

#End Region

#Region "PortalBalanceCombinedDetail"

    Partial Public Class PortalBalanceCombinedDetail
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Defines any metadata properties.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim sProperties As MetaSchemaProperties = New MetaSchemaProperties
        sProperties.ActionClass.Add("BillingAccount")
        sProperties.ActionClass.Add("Subscribers")
        Return sProperties
      End Function

#Region "CreateView"

      ''' <summary>
      ''' Produces one row per combination of bill, certification row, subscriber link and category,
      ''' with no grouping applied. BilledHistory inner-joins BillingAccount, and every later join
      ''' is a left join, so a bill is kept even with no certification, subscriber or category;
      ''' those columns are then null. An account linked to two subscribers therefore yields two
      ''' rows per bill, each carrying one subscriber's Site.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim history As New BilledHistory
          Dim account As New BillingAccount
          Dim billingCertifyAssoc As New BilledHistoryCertifyAssoc
          Dim accountSubscriberAssoc As New BillingAccountSubscriberAssoc
          Dim subscribers As New SubscriberMainView


          Dim SbSqlString As New Text.StringBuilder(1024)

          ' No where clause
          SbSqlString.Append(CreateSelectClause(ViewFields, databaseType))

          'Join Billing_Account tables
          SbSqlString.Append(FROM)
          SbSqlString.Append(SQLInnerJoin(history.TableName, history.Fn(BilledHistory.Fields.BillingAccountGUID), account.TableName, account.Fn(BillingAccount.Fields.GUID), True))
          SbSqlString.Append(SQLLeftOuterJoin(history.TableName, history.Fn(BilledHistory.Fields.GUID), billingCertifyAssoc.TableName, billingCertifyAssoc.Fn(BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID)))
          'Join With sub association
          SbSqlString.Append(SQLLeftOuterJoin(account.TableName, account.Fn(BillingAccount.Fields.GUID), accountSubscriberAssoc.TableName, accountSubscriberAssoc.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID)))
          'Join with subscribers
          SbSqlString.Append(SQLLeftOuterJoin(accountSubscriberAssoc.TableName, accountSubscriberAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), subscribers.ViewName, subscribers.Fn(SubscriberMainView.Fields.GUID)))
          ' The account's category (left join: an account without one keeps its rows).
          Dim accountCategory As New BillingAccountCategory
          SbSqlString.Append(SQLLeftOuterJoin(account.TableName, account.Fn(BillingAccount.Fields.CategoryGUID), accountCategory.TableName, accountCategory.Fn(BillingAccountCategory.Fields.GUID)))

          Return SbSqlString.ToString()
        End Get
      End Property

#End Region

#Region "Column property names"

      ''' <summary>
      ''' PortalConsolidatedCharges calls this unqualified form for its GUID and BillingAccountGUID
      ''' join columns. Those names therefore have to stay equal to the BilledHistory enum names
      ''' stored by GetFields.
      ''' </summary>
      Public Overloads ReadOnly Property Fn(ByVal whichField As BilledHistory.Fields, _
                                            Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return ViewName & "." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If
        End Get
      End Property

#End Region

#Region "DB Field properties"

      ''' <summary>
      ''' Takes all BilledHistory columns and adds the account, certification, subscriber and
      ''' category columns that the joins bring in, each under an AdditionalFields name.
      ''' FnAdditional, used for Statement_Balance, returns the same string that ToString gives for
      ''' the enum.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection

        Dim billingFields As New BillingFieldHelper
        Dim account As New BillingAccount
        Dim billingCertifyAssoc As New BilledHistoryCertifyAssoc


        Dim subscribers As New SubscriberMainView

        ' Runs before ViewFieldItem reads Site from this same instance, so the Site field is taken
        ' from the updated fields.
        Utility.UpdateDbFieldsToReferenceCurrentTable(subscribers)

        Dim GridFields As DBFieldCollection = billingFields.SchHistory.DBFields()


        GridFields.Add(billingFields.CreateTotalStatementBalanceField(FnAdditional(PortalBalanceCombinedDetail.AdditionalFields.Statement_Balance)))
        GridFields.Add(account.DBFieldItem(BillingAccount.Fields.Account_Number), PortalBalanceCombinedDetail.AdditionalFields.Account_Number.ToString())
        GridFields.Add(account.DBFieldItem(BillingAccount.Fields.Account_Type), PortalBalanceCombinedDetail.AdditionalFields.Account_Type.ToString())
        ' Is_Certified is derived by the helper from the left-joined certification association
        ' rather than read from a stored column.
        GridFields.Add(billingFields.CreateIsCertifiedField(billingCertifyAssoc), PortalBalanceCombinedDetail.AdditionalFields.Is_Certified.ToString())
        'Add Site field from subscriber_main view
        GridFields.Add(subscribers.ViewFieldItem(SubscriberMainView.Fields.Site), PortalBalanceCombinedDetail.AdditionalFields.Site.ToString)
        ' Reads Category from a fresh BillingAccountCategory instance, matching the left join on
        ' CategoryGUID; accounts without a category get a null Category.
        GridFields.Add(New BillingAccountCategory().DBFieldItem(BillingAccountCategory.Fields.Category), PortalBalanceCombinedDetail.AdditionalFields.Category.ToString)

        Return GridFields

      End Function

      ''' <summary>
      ''' Fills the detail field list once and then returns the cached collection.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledHistory.Fields) As DBField
        Get
          ' If the m_DbFields is nothing then create the collection.
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString())
        End Get
      End Property

#Region "View Additional Field Properties"

      ''' <summary>
      ''' PortalConsolidatedCharges reads Account_Number, Is_Certified and Statement_Balance through
      ''' this lookup, so those enum names must remain the keys that GetFields stores.
      ''' </summary>
      Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As PortalBalanceCombinedDetail.AdditionalFields) As DBField
        Get
          'If the m_dbFields is nothing then create the collection.
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString())
        End Get
      End Property

      ''' <summary>
      ''' Returns the bare enum name, the key under which GetFields stores each additional column.
      ''' </summary>
      Public ReadOnly Property FnAdditional(ByVal whichField As PortalBalanceCombinedDetail.AdditionalFields) As String
        Get
          Return whichField.ToString()
        End Get
      End Property

#End Region

#End Region

#Region "ViewName properties"

      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

#End Region

    End Class 'Partial Class PortalBalanceCombinedDetail (PortalBalanceCombinedDetail)

#End Region

#Region "PortalConsolidatedCharges"

    Partial Public Class PortalConsolidatedCharges
      Implements IClsDatabaseView, IClsDataDefinition
      ''' <summary>
      ''' Defines any metadata properties.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim sProperties As MetaSchemaProperties = New MetaSchemaProperties
        sProperties.ActionClass.Add("BillingAccount")
        sProperties.ActionClass.Add("Subscribers")
        Return sProperties
      End Function

#Region "CreateView"

      ''' <summary>
      ''' Builds the consolidated charges query on top of two other portal views.
      ''' PortalCurrentChargesTotal is inner-joined to PortalBalanceCombinedDetail on the bill GUID,
      ''' so only bills that have a charges-total row appear. AccountConsolidatedList is left-joined
      ''' on the billing account GUID, so a bill whose account is absent from that list keeps its
      ''' row, with null SubscriberGUID and TCOGuid.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim accountConsolidated As New AccountConsolidatedList
          Dim portalDetail As New PortalBalanceCombinedDetail
          Dim portalCharges As New PortalCurrentChargesTotal
          Dim query As New System.Text.StringBuilder(1024)

          query.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, True, False, Nothing))
          query.Append(FROM)

          'Get total charges
          query.Append(SQLInnerJoin(portalCharges.ViewName, portalCharges.Fn(PortalCurrentChargesTotal.Fields.BilledHistoryGUID), portalDetail.ViewName, portalDetail.Fn(BilledHistory.Fields.GUID), True))
          'Get Account Consolidation List
          query.Append(SQLLeftOuterJoin(portalDetail.ViewName, portalDetail.Fn(BilledHistory.Fields.BillingAccountGUID), accountConsolidated.ViewName, accountConsolidated.Fn(BaseAccountConsolidation.Fields.GUID)))

          Return query.ToString()
        End Get
      End Property


#End Region

      ''' <summary>
      ''' Get the fully qualified name of a View field.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As PortalConsolidatedCharges.Fields, _
                                  Optional ByVal includeViewName As Boolean = False) As String
        Get
          ' The prefix is the literal view name rather than ViewName, so Fn(Fields.Due_Date, True)
          ' gives "PortalConsolidatedCharges.Due_Date", while the False default gives "Due_Date".
          If includeViewName Then
            Return "PortalConsolidatedCharges" & "." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If
        End Get
      End Property

      ''' <summary>
      ''' Takes each entry from one of the three joined views' own field collections and renames it
      ''' to a PortalConsolidatedCharges.Fields name. It fills m_DbFields directly and also returns
      ''' it, so the assignment in ViewFields stores the same object.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection

        Dim accountConsolidated As New AccountConsolidatedList
        Dim portalDetail As New PortalBalanceCombinedDetail
        Dim portalCharges As New PortalCurrentChargesTotal

        'Change to current table
        Utility.UpdateDbFieldsToReferenceCurrentTable(accountConsolidated)
        ' The three utility calls come before any field is read from these instances, so every
        ' field copied below reflects the update.
        Utility.UpdateDbFieldsToReferenceCurrentTable(portalDetail)
        Utility.UpdateDbFieldsToReferenceCurrentTable(portalCharges)

        m_DbFields = New DBFieldCollection

        ' GUID, the dates and the amounts come from PortalBalanceCombinedDetail. SubscriberGUID
        ' and TCOGuid come from the left-joined AccountConsolidatedList, and Total_Charges comes
        ' from PortalCurrentChargesTotal.
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.GUID), PortalConsolidatedCharges.Fields.GUID.ToString())
        m_DbFields.Add(accountConsolidated.ViewFieldItem(BaseAccountConsolidation.Fields.SubscriberGUID), PortalConsolidatedCharges.Fields.SubscriberGUID.ToString())
        m_DbFields.Add(accountConsolidated.ViewFieldItem(BaseAccountConsolidation.Fields.TCOGuid), PortalConsolidatedCharges.Fields.TCOGuid.ToString())
        ' The detail view's extra columns are reached through AdditionalViewFieldItem, because
        ' they are stored there under AdditionalFields names rather than BilledHistory names.
        m_DbFields.Add(portalDetail.AdditionalViewFieldItem(PortalBalanceCombinedDetail.AdditionalFields.Account_Number), PortalConsolidatedCharges.Fields.Account_Number.ToString())
        m_DbFields.Add(portalDetail.AdditionalViewFieldItem(PortalBalanceCombinedDetail.AdditionalFields.Is_Certified), PortalConsolidatedCharges.Fields.Is_Certified.ToString())
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.BillingAccountGUID), PortalConsolidatedCharges.Fields.BillingAccountGUID.ToString())
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.Bill_From_Date), PortalConsolidatedCharges.Fields.Bill_From_Date.ToString())
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.Bill_To_Date), PortalConsolidatedCharges.Fields.Bill_To_Date.ToString())
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.Due_Date), PortalConsolidatedCharges.Fields.Due_Date.ToString())
        m_DbFields.Add(portalCharges.ViewFieldItem(PortalCurrentChargesTotal.Fields.Total_Charges), PortalConsolidatedCharges.Fields.Total_Charges.ToString())
        Dim statementBalanceField As DBField = portalDetail.AdditionalViewFieldItem(PortalBalanceCombinedDetail.AdditionalFields.Statement_Balance)
        m_DbFields.Add(statementBalanceField, PortalConsolidatedCharges.Fields.Statement_Balance.ToString())
        ' Total_Payment is the bill's Payment column under a new name; Previous_Balance keeps its
        ' name.
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.Payment), PortalConsolidatedCharges.Fields.Total_Payment.ToString())
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.Previous_Balance), PortalConsolidatedCharges.Fields.Previous_Balance.ToString())
        ' This view's Total_OneTime_Charge, Total_Recurring_Charge and Total_Call_Charge are
        ' filled from the bill's Non_Mission_Funded amounts, not from BilledHistory's own Total_*
        ' columns.
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge), PortalConsolidatedCharges.Fields.Total_OneTime_Charge.ToString())
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge), PortalConsolidatedCharges.Fields.Total_Recurring_Charge.ToString())
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.Non_Mission_Funded_Call_Charge), PortalConsolidatedCharges.Fields.Total_Call_Charge.ToString())
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.Adjustment_Charge), PortalConsolidatedCharges.Fields.Total_Adjustment_Charge.ToString())
        ' The day the bill run completed the bill (BilledHistory.Billed_Date); the summary-by-date list filters on it.
        m_DbFields.Add(portalDetail.ViewFieldItem(BilledHistory.Fields.Billed_Date), PortalConsolidatedCharges.Fields.BillCompleted.ToString())

        Return m_DbFields

      End Function

      ''' <summary>
      ''' Fills the consolidated field list once and then returns the cached collection.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Keyed by this view's own enum names; for example, ViewFieldItem(Fields.BillCompleted)
      ''' returns the Billed_Date field stored under "BillCompleted".
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As PortalConsolidatedCharges.Fields) As DBField
        Get
          ' If the m_DbFields is nothing then create the collection.
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString())
        End Get
      End Property

      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

    End Class

#End Region

#Region "PortalConsolidatedBillDate"

    Partial Public Class PortalConsolidatedBillDate
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Defines any metadata properties.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim sProperties As MetaSchemaProperties = New MetaSchemaProperties
        sProperties.ActionClass.Add("BillingAccount")
        sProperties.ActionClass.Add("Subscribers")
        Return sProperties
      End Function

#Region "CreateView"

      ''' <summary>
      ''' Selects from AccountConsolidatedList inner-joined to BilledHistory, so only bills whose
      ''' account appears in the consolidated list are returned. BillingPeriod is passed to
      ''' CreateSelectClause in cfields and then written out by hand after a comma: the from-date
      ''' string, the literal ' To ' and the to-date string, joined with +, give a value of the form
      ''' "&lt;from&gt; To &lt;to&gt;". The order of select clause, comma, expression and FROM keeps
      ''' that expression as the last select column.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim accountConsolidated As New AccountConsolidatedList
          Dim history As New BilledHistory

          Dim SbSqlString As New Text.StringBuilder(1024)

          Dim cfields As New DBFieldCollection
          ' Calling ViewFieldItem here fills the field cache before CreateSelectClause reads
          ' ViewFields.
          cfields.Add(Me.ViewFieldItem(PortalConsolidatedBillDate.Fields.BillingPeriod))

          SbSqlString.Append(CreateSelectClause(ViewFields, databaseType, cfields))

          SbSqlString.Append(",")
          ' Both dates are qualified with the BilledHistory table name, because the expression is
          ' written directly into the SELECT next to the joined view's columns.
          SbSqlString.Append(CreateViewFieldDateAsString(history.Fn(BilledHistory.Fields.Bill_From_Date, True)))
          SbSqlString.Append(" + ' To '  + ")
          SbSqlString.Append(CreateViewFieldDateAsString(history.Fn(BilledHistory.Fields.Bill_To_Date, True)))
          ' [AS] followed by the unprefixed Fn gives the bare alias "BillingPeriod", the same key
          ' GetFields stores for that column.
          SbSqlString.Append([AS])
          SbSqlString.Append(Me.Fn(PortalConsolidatedBillDate.Fields.BillingPeriod))

          SbSqlString.Append(FROM)
          SbSqlString.Append(SQLInnerJoin(accountConsolidated.ViewName, accountConsolidated.Fn(BaseAccountConsolidation.Fields.GUID), history.TableName, history.Fn(BilledHistory.Fields.BillingAccountGUID), True))

          Return SbSqlString.ToString()
        End Get
      End Property

#End Region

#Region "Column property names"

      ''' <summary>
      ''' Uses a literal prefix, so Fn(Fields.BillingPeriod, True) gives
      ''' "PortalConsolidatedBillDate.BillingPeriod".
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As PortalConsolidatedBillDate.Fields, _
                                  Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "PortalConsolidatedBillDate" & "." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If
        End Get
      End Property

#End Region

#Region "DB Field properties"

      ''' <summary>
      ''' Mixes columns from the consolidated account view with columns from the BilledHistory base
      ''' table. It also adds BillingPeriod as a name-only column whose value comes from the query
      ''' text.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection

        Dim AccountConsolidated As New AccountConsolidatedList
        Dim history As New BilledHistory

        'Change to current table
        For Each field As DBField In AccountConsolidated.ViewFields
          ' Re-points each AccountConsolidatedList field so its PermName is its name in that view
          ' and its TableName is the view's name. A selected column is then named by the view's
          ' output alias and qualified by the view, matching the join that names the view. The
          ' BilledHistory fields keep pointing at the base table, which the join names by
          ' TableName.
          field.PermName = field.NameInView
          field.TableName = AccountConsolidated.ViewName
        Next
        ' Fills m_DbFields here and also returns it, so ViewFields stores the same object.
        m_DbFields = New DBFieldCollection


        m_DbFields.Add(AccountConsolidated.ViewFieldItem(BaseAccountConsolidation.Fields.SubscriberGUID), PortalConsolidatedBillDate.Fields.SubscriberGUID.ToString())
        m_DbFields.Add(AccountConsolidated.ViewFieldItem(BaseAccountConsolidation.Fields.TCOGuid), PortalConsolidatedBillDate.Fields.TCOGuid.ToString())
        m_DbFields.Add(history(BilledHistory.Fields.GUID), PortalConsolidatedBillDate.Fields.BilledHistoryGUID.ToString())
        ' BillingAccountGUID is the consolidated list's GUID, which the join equates with
        ' BilledHistory.BillingAccountGUID, so both sides carry the same value.
        m_DbFields.Add(AccountConsolidated.ViewFieldItem(BaseAccountConsolidation.Fields.GUID), PortalConsolidatedBillDate.Fields.BillingAccountGUID.ToString())
        m_DbFields.Add(history(BilledHistory.Fields.Bill_From_Date), PortalConsolidatedBillDate.Fields.Bill_From_Date.ToString())
        m_DbFields.Add(history(BilledHistory.Fields.Bill_To_Date), PortalConsolidatedBillDate.Fields.Bill_To_Date.ToString())
        ' BillingPeriod is built from its name and the String type alone, because its value is the
        ' concatenation written in CreateViewSelectQueryText rather than any table column.
        m_DbFields.Add(New DBField(String.Empty, String.Empty, PortalConsolidatedBillDate.Fields.BillingPeriod.ToString, GetType(String)))

        Return m_DbFields

      End Function

      ''' <summary>
      ''' Fills the bill-date field list once and then returns the cached collection.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Looks up by this view's enum names; for example, ViewFieldItem(Fields.BilledHistoryGUID)
      ''' returns the BilledHistory GUID field stored under "BilledHistoryGUID".
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As PortalConsolidatedBillDate.Fields) As DBField
        Get
          ' If the m_DbFields is nothing then create the collection.
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString())
        End Get
      End Property

#End Region

#Region "ViewName property"

      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

#End Region

    End Class

#End Region

#Region "PortalTroubleHistoryList"

    Partial Public Class PortalTroubleHistoryList
      Implements IClsDatabaseView, IClsDataDefinition

    End Class

#End Region

#End Region

  End Class 'Partial Public Class View
End Namespace
