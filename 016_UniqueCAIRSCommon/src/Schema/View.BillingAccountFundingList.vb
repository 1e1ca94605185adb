' Defines the database view that lists billing account payments (funding rows) with the billing
' account number, the subscriber and user full names, the received date and time split into two
' columns, and the payment type, location and method names. GetFields builds the column list into
' m_DbFields, which ViewFields and ViewFieldItem share and fill on first use.
' CreateViewSelectQueryText turns that list into the view's SELECT. It writes four computed
' columns as hand-built SQL and joins the funding table to the account, subscriber, lookup and
' user tables. GetMetaProperties ties the view to the billing account and assignment account
' action classes.
Option Strict On
Option Explicit On

Imports System.Text
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities


Namespace Schema


    Partial Public Class View


        ''' <summary>
        '''    View contains list of BillingAccounts
        ''' </summary>
        Partial Public Class BillingAccountFundingList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Builds nothing; the column list is created on the first call to ViewFields or
            ''' ViewFieldItem.
            ''' </summary>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' Returns a new MetaSchemaProperties on each call, holding the billing account and
            ''' then the assignment account action class.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim myProps As Meta.DBSchema.MetaSchemaProperties = New Meta.DBSchema.MetaSchemaProperties
                myProps.ActionClass.Add(DataClassType.BillingAccountClassName)
                myProps.ActionClass.Add(DataClassType.AssignmentAccountClassName)

                Return myProps
            End Function

            ''' <summary>
            ''' Only CreateSelectClause receives databaseType; the expressions and joins appended
            ''' after it are fixed T-SQL (DateAdd, DateDiff, CONVERT style 108, + string
            ''' concatenation), so they read the same whatever databaseType is.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' These instances are used only for their TableName and Fn members when naming
                    ' tables and columns.
                    Dim MyUser As New User
                    Dim myBillingAccount As New BillingAccount
                    Dim myBillingAccountSubscriberAssoc As New BillingAccountSubscriberAssoc
                    Dim mySubscriber As New SubscriberMain
                    Dim myPaymentFundingType As New BillingAccountFundingType
                    Dim myFundingLocation As New BillingAccountFundingLocation
                    Dim myFundingMethod As New BillingAccountFundingMethod
                    Dim myFunding As New BillingAccountFunding

                    ' The four view columns whose SQL is written by hand below are passed to
                    ' CreateSelectClause along with the full field list; their expressions and
                    ' aliases follow the generated clause, which is why a comma is appended first.
                    Dim flds As New DBFieldCollection
                    ' Reading a field through ViewFieldItem builds the shared field list if it is
                    ' still empty.
                    flds.Add(Me.ViewFieldItem(Fields.Subscriber))
                    flds.Add(ViewFieldItem(Fields.User_Name))
                    flds.Add(ViewFieldItem(Fields.Received_Date))
                    flds.Add(ViewFieldItem(Fields.Received_Time))

                    Dim sb As New StringBuilder(1500)
                    sb.Append(CreateSelectClause(Me.ViewFields, databaseType, flds))
                    sb.Append(","c)
                    ' The subscriber name is first name, a space and last name, so Ann and Lee
                    ' give 'Ann Lee'; with + concatenation a NULL part, as on a payment with no
                    ' joined subscriber, makes the whole name NULL under SQL Server's default null
                    ' handling.
                    sb.Append(mySubscriber.Fn(SubscriberMain.Fields.First_Name, True))
                    sb.Append(" + ' ' + ")
                    sb.Append(mySubscriber.Fn(SubscriberMain.Fields.Last_Name, True))
                    sb.Append([AS])
                    sb.Append(Fields.Subscriber.ToString)

                    'user name
                    sb.Append(",")
                    ' The user name is built the same way from the User table, which is left
                    ' joined on the payment's UserGuid, so a payment without a matching user gets
                    ' NULL.
                    sb.Append(MyUser.Fn(User.Fields.First_Name, True))
                    sb.Append(" + ' ' + ")
                    sb.Append(MyUser.Fn(User.Fields.Last_Name, True))
                    sb.Append([AS])
                    sb.Append("[" & Fields.User_Name.ToString & "]")

                    'Date and Time
                    sb.Append(", DateAdd(dd, 0, DateDiff(dd, 0, " & myFunding.Fn(BillingAccountFunding.Fields.Received_Date, True) & ")) AS " & Fn(View.BillingAccountFundingList.Fields.Received_Date))
                    ' Style 108 renders the time as hh:mi:ss text, so the same payment gets
                    ' '14:35:07' as Received_Time.
                    sb.Append(", CONVERT(varchar, dbo.BillingAccountFunding.Received_Date, 108) AS " & Fn(View.BillingAccountFundingList.Fields.Received_Time))

                    sb.Append([FROM])
                    ' Subscriber is right outer joined to the subscriber association, and that
                    ' pair is right outer joined to funding inner joined with billing account, on
                    ' matching BillingAccountGUID. The right joins keep every payment whose
                    ' billing account exists even with no association or subscriber; a payment
                    ' whose account has several associated subscribers appears once per
                    ' association.
                    sb.Append(SQLRightOuterJoin(mySubscriber.TableName, mySubscriber.Fn(SubscriberMain.Fields.GUID), myBillingAccountSubscriberAssoc.TableName, myBillingAccountSubscriberAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), True))
                    sb.Append(RIGHTOUTERJOIN)
                    sb.Append(SQLInnerJoin(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.BillingAccountGUID), myBillingAccount.TableName, myBillingAccount.Fn(BillingAccount.Fields.GUID), True))
                    sb.Append([ON])
                    sb.Append(SQLCompareFieldExpr(myBillingAccountSubscriberAssoc.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID, True), myFunding.Fn(BillingAccountFunding.Fields.BillingAccountGUID, True)))
                    ' The type, location, method and user lookups are left outer joins, so a
                    ' payment with an empty or unmatched lookup GUID is still listed and only that
                    ' name column is NULL.
                    sb.Append(SQLLeftOuterJoin(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Payment_Type_GUID), myPaymentFundingType.TableName, myPaymentFundingType.Fn(BillingAccountFundingType.Fields.GUID)))
                    sb.Append(SQLLeftOuterJoin(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Payment_Location_GUID), myFundingLocation.TableName, myFundingLocation.Fn(BillingAccountFundingLocation.Fields.GUID)))
                    sb.Append(SQLLeftOuterJoin(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Payment_Method_GUID), myFundingMethod.TableName, myFundingMethod.Fn(BillingAccountFundingMethod.Fields.GUID)))
                    sb.Append(SQLLeftOuterJoin(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.UserGuid), MyUser.TableName, MyUser.Fn(User.Fields.GUID)))

                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns just the enum member's name, which is also the column alias, so
            ''' Fn(Fields.Received_Time) is 'Received_Time' with no table or view prefix.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.BillingAccountFundingList.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Each entry pairs a source table and column with the view's alias (the Fields member
            ''' name) and a .NET type. Subscriber and User_Name have no table or column, and
            ''' Received_Time names only itself; their SQL is written in CreateViewSelectQueryText,
            ''' so a change to one of these columns must be made in both places.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim mySubscriber As New SubscriberMain
                Dim MyUser As New User
                Dim myBillingAccount As New BillingAccount
                Dim myBillingAccountSubscriberAssoc As New BillingAccountSubscriberAssoc
                Dim myPaymentFundingType As New BillingAccountFundingType
                Dim myFundingLocation As New BillingAccountFundingLocation
                Dim myFundingMethod As New BillingAccountFundingMethod
                Dim myFunding As New BillingAccountFunding

                ' Assigns the shared m_DbFields directly, so each call replaces the cached list;
                ' ViewFields then stores the same object again.
                m_DbFields = New DBFieldCollection

                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.UserGuid), Fields.UserGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(String.Empty, String.Empty, Fields.User_Name.ToString, GetType(String)))
                ' The payment's Receipt_Number is exposed under the Invoice_Number alias.
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Receipt_Number), Fields.Invoice_Number.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myBillingAccount.TableName, myBillingAccount.Fn(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, GetType(String)))

                m_DbFields.Add(New DBField(String.Empty, String.Empty, Fields.Subscriber.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Received_Date), Fields.Received_Date.ToString, GetType(DateTime)))
                m_DbFields.Add(New DBField(String.Empty, Fn(View.BillingAccountFundingList.Fields.Received_Time), Fields.Received_Time.ToString, GetType(String)))

                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Amount_Due), Fields.Amount_Due.ToString, GetType(Decimal)))
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Amount_Submitted), Fields.Amount_Submitted.ToString, GetType(Decimal)))
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Change_Given), Fields.Change_Given.ToString, GetType(Decimal)))
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Net_Payment), Fields.Net_Payment.ToString, GetType(Decimal)))
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Interest), Fields.Interest.ToString, GetType(Decimal)))
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.ServicePeriodStart), Fields.ServicePeriodStart.ToString, GetType(DateTime)))
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Check_Number), Fields.Check_Number.ToString, GetType(String)))
                ' Unlike its neighbours, Check_Status is added from the funding table's own field
                ' entry, read through its default property, with only the alias given here.
                m_DbFields.Add(myFunding(BillingAccountFunding.Fields.Check_Status), Fields.Check_Status.ToString)

                m_DbFields.Add(New DBField(myFundingLocation.TableName, myFundingLocation.Fn(BillingAccountFundingLocation.Fields.Payment_or_Funding_Location), Fields.Payment_Location.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myPaymentFundingType.TableName, myPaymentFundingType.Fn(BillingAccountFundingType.Fields.Payment_or_Funding_Type), Fields.Payment_Type.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myFundingMethod.TableName, myFundingMethod.Fn(BillingAccountFundingMethod.Fields.Payment_or_Funding_Method), Fields.Payment_Method.ToString, GetType(String)))
                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString, GetType(Integer)))

                m_DbFields.Add(New DBField(myFunding.TableName, myFunding.Fn(BillingAccountFunding.Fields.Note), Fields.Note.ToString, GetType(String)))

                ' Payment export columns: the receipt number, submitted amount, note, received date
                ' and account number under the export's names; the rest has no source column (NULL).
                ' The payment's own columns are read here as expressions (no table), so that a
                ' payment saved from the list is written from its own columns alone.
                m_DbFields.Add(New DBField(String.Empty, myFunding.Fn(BillingAccountFunding.Fields.Receipt_Number, True), Fields.PaymentNumber.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, myFunding.Fn(BillingAccountFunding.Fields.Amount_Submitted, True), Fields.PaymentAmount.ToString, GetType(Decimal)))
                m_DbFields.Add(New DBField(String.Empty, myFunding.Fn(BillingAccountFunding.Fields.Note, True), Fields.PaymentText.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, myFunding.Fn(BillingAccountFunding.Fields.Received_Date, True), Fields.EffectiveDate.ToString, GetType(DateTime)))
                m_DbFields.Add(New DBField(myBillingAccount.TableName, myBillingAccount.Fn(BillingAccount.Fields.Account_Number), Fields.FundingAccount.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.AgencyName.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.CompetitionType.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.CompetitionLongDescription.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.AgencyAcctNumber.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.DoFundable.ToString, GetType(Boolean)))
                ' The CAST gives this NULL column a decimal type in the view instead of the type
                ' SQL Server assigns to a bare NULL.
                m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.PaymentRate.ToString, GetType(Decimal)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.IsTotalPayment.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.AccountCC.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.UserCC.ToString, GetType(String)))
                ' Payment history group-by columns (001 FrmPaymentHistoryMenu2) with no source column (NULL).
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.Program.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.PayerCode.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.PayerClass.ToString, GetType(String)))
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.State.ToString, GetType(String)))
                ' Cast to INT for the same reason, matching the GetType(Integer) declared for
                ' NumberOfPayments.
                m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS INT)", Fields.NumberOfPayments.ToString, GetType(Integer)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' One property serves both DataFields and ViewFields; it calls GetFields only while
            ''' m_DbFields is Nothing and afterwards returns the cached collection.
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
            ''' Default property, so an instance can be indexed as view(Fields.Note); the field is
            ''' found by the enum member's name, the same alias used in GetFields.
            ''' </summary>
            Default Public ReadOnly Property ViewFieldItem(ByVal whichField As View.BillingAccountFundingList.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Serves both TableOrViewName and ViewName with the shared ViewNameShared value.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class
    End Class

End Namespace
