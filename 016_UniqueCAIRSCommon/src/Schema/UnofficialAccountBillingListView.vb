' Defines the UnofficialAccountBillingListView view. It lists billing accounts with number, type,
' organization name, creation date, balances from the last processed bill, current status and any
' pending future status. CreateViewSelectQueryText builds the SELECT from this class's own field
' list and joins the supporting views around BillingAccount, while GetFields decides which source
' column backs each view column. ViewFields, DataFields and ViewFieldItem share one lazily built
' cache, and Fn gives a field's stored name, optionally with the view name in front.
Imports Unique.Utilities
Imports System.Text

Namespace Schema
Partial Public Class View
    Partial Public Class UnofficialAccountBillingListView
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Registers the BillingAccount and BillingReportTemplate action class names in this view's
        ''' metadata.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("BillingReportTemplate")

            Return props
        End Function
        ''' <summary>
        ''' Each member's name is the alias GetFields gives its column and the key ViewFieldItem
        ''' looks up. A new member therefore needs a matching Add in GetFields.
        ''' </summary>
        Enum Fields

            GUID
            Account_Number
            Account_Type
            Organization_Name
            Created_Date
            Statement_Balance
            Previous_Balance
            Current_Status
            Future_Status
            Future_Date_Requested
            BillingHistoryGUID

        End Enum

        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim acctSchm As New BillingAccount
                Dim acctBalAndPendingPayments As New AccountBalanceUnofficialComplete
                Dim futureStatusSchm As New BillingAccountFutureStatus
                Dim billingHistorySchm As New AcctLastBillProcessed
                Dim billingHistoryWithBalancesSchm As New AcctBalanceAndPendingPayment
                Dim acctInfoWithOrgPathSchm As New AccountsWithOrganizationPath
                Dim str As New StringBuilder(1500)

                ' The select list is built from ViewFields, the collection GetFields produces.
                str.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

                str.Append(FROM)

                ' Starts from the last-processed-bill view joined to its balances by billed
                ' history GUID. It then right outer joins BillingAccount on the account GUID, so
                ' accounts without a processed bill stay in the result.
                str.Append(ADOMod.SQLInnerJoin(billingHistorySchm.ViewName, billingHistorySchm.Fn(AcctLastBillProcessed.Fields.BilledHistoryGUID), billingHistoryWithBalancesSchm.ViewName, billingHistoryWithBalancesSchm.Fn(AcctBalanceAndPendingPayment.Fields.BilledHistoryGUID), True, Nothing, False))
                str.Append(ADOMod.SQLRightOuterJoin(billingHistorySchm.ViewName, billingHistorySchm.Fn(AcctLastBillProcessed.Fields.BillingAccountGUID), acctSchm.TableName, acctSchm.Fn(BillingAccount.Fields.GUID), False, Nothing))
                ' Organization path, balance and future status are left joined on the account
                ' GUID, so an account missing any of them still appears, with nulls in those
                ' columns.
                str.Append(ADOMod.SQLLeftOuterJoin(acctSchm.TableName, acctSchm.Fn(BillingAccount.Fields.GUID), acctInfoWithOrgPathSchm.ViewName, acctInfoWithOrgPathSchm.Fn(AccountsWithOrganizationPath.Fields.GUID), False, Nothing))
                str.Append(ADOMod.SQLLeftOuterJoin(acctSchm.TableName, acctSchm.Fn(BillingAccount.Fields.GUID), acctBalAndPendingPayments.ViewName, acctBalAndPendingPayments.Fn(AccountDaysPastDue.Fields.GUID), False, Nothing))
                str.Append(ADOMod.SQLLeftOuterJoin(acctSchm.TableName, acctSchm.Fn(BillingAccount.Fields.GUID), futureStatusSchm.ViewName, futureStatusSchm.Fn(BillingAccountFutureStatus.Fields.BillingAccountGUID), False, Nothing))

                Return str.ToString
            End Get
        End Property

        ''' <summary>
        ''' Builds the view's columns by borrowing field definitions from the source schemas and
        ''' naming each after a member of Fields. The method is Overridable, and both ViewFields and
        ''' DataFields call it, so a derived class's override decides the cached columns.
        ''' </summary>
        Protected Overridable Function GetFields() As DBFieldCollection
            Dim acctSchm As New BillingAccount
            Dim acctBalAndPendingPayments As New AccountBalanceUnofficialComplete
            Dim futureStatusSchm As New BillingAccountFutureStatus
            Dim billingHistorySchm As New AcctLastBillProcessed
            Dim billingHistoryWithBalancesSchm As New AcctBalanceAndPendingPayment
            Dim acctInfoWithOrgPathSchm As New AccountsWithOrganizationPath
            Dim fieldCollection As New DBFieldCollection
            'This is a hack because the staus is currently stored as a byte in the database but should be stored as long and referenced back to account status managemnt 12/15/2008.

            Dim dropDownStatus As New DBField.DropdownManagerClass(GetType(DTO.Table.BillingAccount.Status))
            ' Each source schema goes through UpdateDbFieldsToReferenceCurrentTable before any of
            ' its fields is taken below, so the borrowed fields carry whatever table reference
            ' that call sets.
            Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {billingHistorySchm})

            Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {billingHistoryWithBalancesSchm})

            Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {futureStatusSchm})

            Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {acctBalAndPendingPayments})

            Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {acctInfoWithOrgPathSchm})


            ' The second argument names the column in this view. GUID is taken from the
            ' bill-history view's BillingAccountGUID, not from BillingAccount.
            fieldCollection.Add(billingHistorySchm.ViewFieldItem(AcctLastBillProcessed.Fields.BillingAccountGUID), Fields.GUID.ToString)
            fieldCollection.Add(acctSchm.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            fieldCollection.Add(acctSchm.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString)

            fieldCollection.Add(acctInfoWithOrgPathSchm.ViewFieldItem(AccountsWithOrganizationPath.Fields.Organization_Name), Fields.Organization_Name.ToString)

            fieldCollection.Add(acctSchm.DBFieldItem(BillingAccount.Fields.Created_Date), Fields.Created_Date.ToString)
            fieldCollection.Add(billingHistoryWithBalancesSchm.ViewFieldItem(AcctBalanceAndPendingPayment.Fields.Statement_Balance), Fields.Statement_Balance.ToString)
            fieldCollection.Add(billingHistoryWithBalancesSchm.ViewFieldItem(AcctBalanceAndPendingPayment.Fields.Previous_Balance), Fields.Previous_Balance.ToString)

            ' Current_Status is a new Byte field over the Status column of the balance view, named
            ' Current_Status and given a dropdown built from the DTO BillingAccount.Status enum.
            fieldCollection.Add(New DBField(acctBalAndPendingPayments.ViewName, acctBalAndPendingPayments.Fn(AccountDaysPastDue.Fields.Status), Fields.Current_Status.ToString, GetType(Byte), , , p_dropdownClass:=dropDownStatus))

            ' Future status and its request date come from the BillingAccountFutureStatus view
            ' joined in CreateViewSelectQueryText.
            fieldCollection.Add(futureStatusSchm.ViewFieldItem(BillingAccountFutureStatus.Fields.Status), Fields.Future_Status.ToString)
            fieldCollection.Add(futureStatusSchm.ViewFieldItem(BillingAccountFutureStatus.Fields.Date_Requested), Fields.Future_Date_Requested.ToString)
            fieldCollection.Add(billingHistorySchm.ViewFieldItem(AcctLastBillProcessed.Fields.BilledHistoryGUID), Fields.BillingHistoryGUID.ToString)

            Return fieldCollection
        End Function


        ''' <summary>
        ''' Fills the shared cache through ViewFields when it is empty, then looks the field up by
        ''' member name, which matches the name given in GetFields.
        ''' </summary>
        ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Returns the field's PermName, optionally prefixed as
                ' "UnofficialAccountBillingListView." plus that name.
                Dim fieldName As String = Me.ViewFieldItem(WhichField).PermName
                If IncludeTableInName Then fieldName = Me.ViewName & "." & fieldName
                Return fieldName
            End Get
        End Property
        Private m_DbFields As DBFieldCollection
        ReadOnly Property ViewFields As DBFieldCollection Implements IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = Me.GetFields
                End If
                Return m_DbFields
            End Get
        End Property

        ReadOnly Property ViewName As String Implements IClsDatabaseView.ViewName
            Get
                Return "UnofficialAccountBillingListView"
            End Get
        End Property

        Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields

            End Get
        End Property

    End Class
End Class
End Namespace
